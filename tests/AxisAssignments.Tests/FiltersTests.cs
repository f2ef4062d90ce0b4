/*
 * Unit tests for Cls_Filters, each building a new instance and checking one filter stage against
 * fixed numbers: dead zone, the two washouts, smoothing, and values passing through stages that
 * were never started or were stopped. The washout and smoothing tests call one stage again and
 * again on the same instance, so what each call is expected to return depends on the calls before
 * it.
 */
using Generic2DStandard_AxisAssignmentsPlugin;
using Xunit;

namespace AxisAssignments.Tests
{
    public class FiltersTests
    {
        [Fact]
        public void Dead_zone_zeroes_values_within_its_setting()
        {
            var filters = new Cls_Filters();
            // With a setting of 500 the test expects inputs of size 0.05 or less, of either sign,
            // to become 0, and larger ones such as 0.0501 and -0.2 to pass unchanged.
            Assert.Equal(0, filters.DeadZone(0.05, 500));
            Assert.Equal(0, filters.DeadZone(-0.05, 500));
            Assert.Equal(0.0501, filters.DeadZone(0.0501, 500));
            Assert.Equal(-0.2, filters.DeadZone(-0.2, 500));
        }

        [Fact]
        public void Washouts_pass_a_change_and_bring_a_held_value_back_toward_zero()
        {
            var filters = new Cls_Filters();
            filters.StartWashout(0.5, 100);
            // The first call after StartWashout(0.5, 100) is expected to give the gain times 0.99,
            // so 0.495 for an input of 1; after that, the same held input must give a smaller
            // output on every call and be under 0.005 after 500 more calls.
            Assert.Equal(0.5 * 0.99, filters.Washout_SetGet(1), 9);
            double last = 1;
            for (int pass = 0; pass < 500; pass++)
            {
                double output = filters.Washout_SetGet(1);
                Assert.True(output < last);
                last = output;
            }
            Assert.True(last < 0.005);

            filters.StartWashout_TractionLoss(100);
            // The traction-loss washout has no gain argument, so its first output for an input of
            // 1 is expected to be 0.99 rather than a scaled value.
            Assert.Equal(0.99, filters.WashoutTractionLoss_SetGet(1), 9);
            for (int pass = 0; pass < 500; pass++)
            {
                last = filters.WashoutTractionLoss_SetGet(1);
            }
            Assert.True(last < 0.01);
        }

        [Fact]
        public void Smoothing_lags_then_arrives()
        {
            var filters = new Cls_Filters();
            filters.Smoothing_Start(9);
            // After Smoothing_Start(9), a step from 0 to 1 is expected to move a tenth of the way
            // on the first call, 0.1, and to be within 1e-6 of 1 after 300 more calls.
            Assert.Equal(0.1, filters.Smoothing(1), 9);
            double output = 0;
            for (int pass = 0; pass < 300; pass++)
            {
                output = filters.Smoothing(1);
            }
            Assert.Equal(1, output, 6);
        }

        [Fact]
        public void Stages_never_started_or_stopped_pass_values_through()
        {
            var filters = new Cls_Filters();
            Assert.Equal(0.3, filters.Washout_SetGet(0.3));
            Assert.Equal(0.3, filters.WashoutTractionLoss_SetGet(0.3));
            Assert.Equal(0.3, filters.Smoothing(0.3));
            // A dead-zone setting of 0 is expected to let 0.3 through unchanged.
            Assert.Equal(0.3, filters.DeadZone(0.3, 0));

            filters.StartWashout(1, 100);
            filters.StartWashout_TractionLoss(100);
            filters.Smoothing_Start(9);
            filters.Washout_SetGet(1);
            // Washout_SetGet has already been fed once, so these stops are expected to drop any
            // held state and not just a stage that never ran.
            filters.StopWashout();
            filters.StopWashout_TractionLoss();
            filters.Smoothing_Stop();
            Assert.Equal(0.7, filters.Washout_SetGet(0.7));
            Assert.Equal(0.7, filters.WashoutTractionLoss_SetGet(0.7));
            Assert.Equal(0.7, filters.Smoothing(0.7));
        }
    }
}
