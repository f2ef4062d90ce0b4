/*
 * Defines a mutable value type that holds settings for six axes in flat public fields. For each
 * axis there are six numbered slots, each a bool, a string and an int, followed by a group of five
 * filter values for each of those slot numbers. A block of thirty-six traction-loss integers
 * closes the struct, one for every axis and slot pair. It has no constructors, methods or checks,
 * so the code that fills or reads it decides which values are legal. Because it is a struct,
 * assigning it or passing it by value copies all 324 fields, and changes made to a copy do not
 * reach the original.
 */
using System.Windows.Forms;
using AxisAssignments_PluginAPI;
namespace Generic2DStandard_AxisAssignmentsPlugin
{
  /// <summary>
  /// Interface for Generic Standard 2-DOF plugin
  /// </summary>
  public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
  {
    /// <summary>
    /// Contains all axis assignments, filters, and washouts
    /// </summary>
    public struct AxisAssignments
    {
      /// <summary>
      /// First of six slot triples for axis 1. Each triple is a bool, a string and an int that
      /// share the trailing slot number. In an instance made with new AxisAssignments() or default,
      /// the bool is false, the string is null and the int is 0. Code reading the string must
      /// therefore allow for null unless every slot has been assigned.
      /// </summary>
      public bool _Axis1DIR1;
      /// <summary>
      /// The string is a reference inside a value type. Copying the struct copies only the
      /// reference, but strings are immutable, so text seen through a copy can never change text
      /// seen through the original.
      /// </summary>
      public string _Axis1DOF1;
      /// <summary>
      /// A plain int with no range enforced here. Zero, negative and very large values are all
      /// stored as given.
      /// </summary>
      public int _Axis1PER1;

      public bool _Axis1DIR2;
      public string _Axis1DOF2;
      public int _Axis1PER2;

      public bool _Axis1DIR3;
      public string _Axis1DOF3;
      public int _Axis1PER3;

      public bool _Axis1DIR4;
      public string _Axis1DOF4;
      public int _Axis1PER4;

      public bool _Axis1DIR5;
      public string _Axis1DOF5;
      public int _Axis1PER5;

      /// <summary>
      /// Slot 6 is the last slot of each axis. The slots are separate named fields rather than an
      /// array, so a seventh slot would need a new triple and a new filter group added by hand to
      /// every axis.
      /// </summary>
      public bool _Axis1DIR6;
      public string _Axis1DOF6;
      public int _Axis1PER6;

      /// <summary>
      /// Filter group for axis 1, slot 1. Its five values share the axis and slot numbers of the
      /// _Axis1DIR1/_Axis1DOF1/_Axis1PER1 triple. The traction-loss value for the same pair is not
      /// in this group but sits in the block at the end of the struct. Changing one pair's complete
      /// filter set therefore touches two places.
      /// </summary>
      public int _Axis1_DOF1_Filter_Smoothing;
      /// <summary>
      /// WashoutGain is the only double in each filter group, while its four siblings are ints.
      /// Only the gain can hold a fractional value such as 0.5, and it defaults to 0.0.
      /// </summary>
      public double _Axis1_DOF1_Filter_WashoutGain;
      /// <summary>
      /// The struct enforces no relation between Boundary, DeadZone, Smoothing and WashoutReturn.
      /// Any combination of the four ints can be stored, including all zeros.
      /// </summary>
      public int _Axis1_DOF1_Filter_Boundary;
      public int _Axis1_DOF1_Filter_DeadZone;
      public int _Axis1_DOF1_Filter_WashoutReturn;

      public int _Axis1_DOF2_Filter_Smoothing;
      public double _Axis1_DOF2_Filter_WashoutGain;
      public int _Axis1_DOF2_Filter_Boundary;
      public int _Axis1_DOF2_Filter_DeadZone;
      public int _Axis1_DOF2_Filter_WashoutReturn;

      public int _Axis1_DOF3_Filter_Smoothing;
      public double _Axis1_DOF3_Filter_WashoutGain;
      public int _Axis1_DOF3_Filter_Boundary;
      public int _Axis1_DOF3_Filter_DeadZone;
      public int _Axis1_DOF3_Filter_WashoutReturn;

      public int _Axis1_DOF4_Filter_Smoothing;
      public double _Axis1_DOF4_Filter_WashoutGain;
      public int _Axis1_DOF4_Filter_Boundary;
      public int _Axis1_DOF4_Filter_DeadZone;
      public int _Axis1_DOF4_Filter_WashoutReturn;

      public int _Axis1_DOF5_Filter_Smoothing;
      public double _Axis1_DOF5_Filter_WashoutGain;
      public int _Axis1_DOF5_Filter_Boundary;
      public int _Axis1_DOF5_Filter_DeadZone;
      public int _Axis1_DOF5_Filter_WashoutReturn;

      public int _Axis1_DOF6_Filter_Smoothing;
      public double _Axis1_DOF6_Filter_WashoutGain;
      public int _Axis1_DOF6_Filter_Boundary;
      public int _Axis1_DOF6_Filter_DeadZone;
      /// <summary>
      /// Last filter value for axis 1. The axis 1 block ends here, and axis 2 starts with its own
      /// triples.
      /// </summary>
      public int _Axis1_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// Axis 2 repeats axis 1's layout exactly: six triples, then six filter groups. The same
      /// pattern holds through axis 6, with only the axis digit in each name changing.
      /// </summary>
      public bool _Axis2DIR1;
      public string _Axis2DOF1;
      public int _Axis2PER1;

      public bool _Axis2DIR2;
      public string _Axis2DOF2;
      public int _Axis2PER2;

      public bool _Axis2DIR3;
      public string _Axis2DOF3;
      public int _Axis2PER3;

      public bool _Axis2DIR4;
      public string _Axis2DOF4;
      public int _Axis2PER4;

      public bool _Axis2DIR5;
      public string _Axis2DOF5;
      public int _Axis2PER5;

      public bool _Axis2DIR6;
      public string _Axis2DOF6;
      public int _Axis2PER6;

      /// <summary>
      /// Axis 2's filter groups follow the same five-field order as axis 1's. A change to one
      /// group's members has to be repeated in all 36 groups to keep the pattern uniform.
      /// </summary>
      public int _Axis2_DOF1_Filter_Smoothing;
      public double _Axis2_DOF1_Filter_WashoutGain;
      public int _Axis2_DOF1_Filter_Boundary;
      public int _Axis2_DOF1_Filter_DeadZone;
      public int _Axis2_DOF1_Filter_WashoutReturn;

      public int _Axis2_DOF2_Filter_Smoothing;
      public double _Axis2_DOF2_Filter_WashoutGain;
      public int _Axis2_DOF2_Filter_Boundary;
      public int _Axis2_DOF2_Filter_DeadZone;
      public int _Axis2_DOF2_Filter_WashoutReturn;

      public int _Axis2_DOF3_Filter_Smoothing;
      public double _Axis2_DOF3_Filter_WashoutGain;
      public int _Axis2_DOF3_Filter_Boundary;
      public int _Axis2_DOF3_Filter_DeadZone;
      public int _Axis2_DOF3_Filter_WashoutReturn;

      public int _Axis2_DOF4_Filter_Smoothing;
      public double _Axis2_DOF4_Filter_WashoutGain;
      public int _Axis2_DOF4_Filter_Boundary;
      public int _Axis2_DOF4_Filter_DeadZone;
      public int _Axis2_DOF4_Filter_WashoutReturn;

      public int _Axis2_DOF5_Filter_Smoothing;
      public double _Axis2_DOF5_Filter_WashoutGain;
      public int _Axis2_DOF5_Filter_Boundary;
      public int _Axis2_DOF5_Filter_DeadZone;
      public int _Axis2_DOF5_Filter_WashoutReturn;

      public int _Axis2_DOF6_Filter_Smoothing;
      public double _Axis2_DOF6_Filter_WashoutGain;
      public int _Axis2_DOF6_Filter_Boundary;
      public int _Axis2_DOF6_Filter_DeadZone;
      public int _Axis2_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// Axis 3 starts the second half of the six axis blocks. Nothing in the struct marks an axis
      /// as present or absent, so an axis that is never assigned keeps false, null and 0 in every
      /// field.
      /// </summary>
      public bool _Axis3DIR1;
      public string _Axis3DOF1;
      public int _Axis3PER1;

      public bool _Axis3DIR2;
      public string _Axis3DOF2;
      public int _Axis3PER2;

      public bool _Axis3DIR3;
      public string _Axis3DOF3;
      public int _Axis3PER3;

      public bool _Axis3DIR4;
      public string _Axis3DOF4;
      public int _Axis3PER4;

      public bool _Axis3DIR5;
      public string _Axis3DOF5;
      public int _Axis3PER5;

      public bool _Axis3DIR6;
      public string _Axis3DOF6;
      public int _Axis3PER6;

      public int _Axis3_DOF1_Filter_Smoothing;
      public double _Axis3_DOF1_Filter_WashoutGain;
      public int _Axis3_DOF1_Filter_Boundary;
      public int _Axis3_DOF1_Filter_DeadZone;
      public int _Axis3_DOF1_Filter_WashoutReturn;

      public int _Axis3_DOF2_Filter_Smoothing;
      public double _Axis3_DOF2_Filter_WashoutGain;
      public int _Axis3_DOF2_Filter_Boundary;
      public int _Axis3_DOF2_Filter_DeadZone;
      public int _Axis3_DOF2_Filter_WashoutReturn;

      public int _Axis3_DOF3_Filter_Smoothing;
      public double _Axis3_DOF3_Filter_WashoutGain;
      public int _Axis3_DOF3_Filter_Boundary;
      public int _Axis3_DOF3_Filter_DeadZone;
      public int _Axis3_DOF3_Filter_WashoutReturn;

      public int _Axis3_DOF4_Filter_Smoothing;
      public double _Axis3_DOF4_Filter_WashoutGain;
      public int _Axis3_DOF4_Filter_Boundary;
      public int _Axis3_DOF4_Filter_DeadZone;
      public int _Axis3_DOF4_Filter_WashoutReturn;

      public int _Axis3_DOF5_Filter_Smoothing;
      public double _Axis3_DOF5_Filter_WashoutGain;
      public int _Axis3_DOF5_Filter_Boundary;
      public int _Axis3_DOF5_Filter_DeadZone;
      public int _Axis3_DOF5_Filter_WashoutReturn;

      public int _Axis3_DOF6_Filter_Smoothing;
      public double _Axis3_DOF6_Filter_WashoutGain;
      public int _Axis3_DOF6_Filter_Boundary;
      public int _Axis3_DOF6_Filter_DeadZone;
      public int _Axis3_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// Each axis block is 48 fields: 18 in its six triples and 30 in its six filter groups. Six
      /// more traction-loss fields per axis sit at the end, giving 54 per axis and 324 in total.
      /// </summary>
      public bool _Axis4DIR1;
      public string _Axis4DOF1;
      public int _Axis4PER1;

      public bool _Axis4DIR2;
      public string _Axis4DOF2;
      public int _Axis4PER2;

      public bool _Axis4DIR3;
      public string _Axis4DOF3;
      public int _Axis4PER3;

      public bool _Axis4DIR4;
      public string _Axis4DOF4;
      public int _Axis4PER4;

      public bool _Axis4DIR5;
      public string _Axis4DOF5;
      public int _Axis4PER5;

      public bool _Axis4DIR6;
      public string _Axis4DOF6;
      public int _Axis4PER6;

      public int _Axis4_DOF1_Filter_Smoothing;
      public double _Axis4_DOF1_Filter_WashoutGain;
      public int _Axis4_DOF1_Filter_Boundary;
      public int _Axis4_DOF1_Filter_DeadZone;
      public int _Axis4_DOF1_Filter_WashoutReturn;

      public int _Axis4_DOF2_Filter_Smoothing;
      public double _Axis4_DOF2_Filter_WashoutGain;
      public int _Axis4_DOF2_Filter_Boundary;
      public int _Axis4_DOF2_Filter_DeadZone;
      public int _Axis4_DOF2_Filter_WashoutReturn;

      public int _Axis4_DOF3_Filter_Smoothing;
      public double _Axis4_DOF3_Filter_WashoutGain;
      public int _Axis4_DOF3_Filter_Boundary;
      public int _Axis4_DOF3_Filter_DeadZone;
      public int _Axis4_DOF3_Filter_WashoutReturn;

      public int _Axis4_DOF4_Filter_Smoothing;
      public double _Axis4_DOF4_Filter_WashoutGain;
      public int _Axis4_DOF4_Filter_Boundary;
      public int _Axis4_DOF4_Filter_DeadZone;
      public int _Axis4_DOF4_Filter_WashoutReturn;

      public int _Axis4_DOF5_Filter_Smoothing;
      public double _Axis4_DOF5_Filter_WashoutGain;
      public int _Axis4_DOF5_Filter_Boundary;
      public int _Axis4_DOF5_Filter_DeadZone;
      public int _Axis4_DOF5_Filter_WashoutReturn;

      public int _Axis4_DOF6_Filter_Smoothing;
      public double _Axis4_DOF6_Filter_WashoutGain;
      public int _Axis4_DOF6_Filter_Boundary;
      public int _Axis4_DOF6_Filter_DeadZone;
      public int _Axis4_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// A setting's name is composed from the axis and slot numbers. For axis 5, slot 3, the
      /// triple is _Axis5DIR3, _Axis5DOF3 and _Axis5PER3, and the filters are
      /// _Axis5_DOF3_Filter_Smoothing and its siblings. Triple names have no underscore between the
      /// axis number and DOF, while filter names do, so the two patterns cannot be built with one
      /// format string.
      /// </summary>
      public bool _Axis5DIR1;
      public string _Axis5DOF1;
      public int _Axis5PER1;

      public bool _Axis5DIR2;
      public string _Axis5DOF2;
      public int _Axis5PER2;

      public bool _Axis5DIR3;
      public string _Axis5DOF3;
      public int _Axis5PER3;

      public bool _Axis5DIR4;
      public string _Axis5DOF4;
      public int _Axis5PER4;

      public bool _Axis5DIR5;
      public string _Axis5DOF5;
      public int _Axis5PER5;

      public bool _Axis5DIR6;
      public string _Axis5DOF6;
      public int _Axis5PER6;

      public int _Axis5_DOF1_Filter_Smoothing;
      public double _Axis5_DOF1_Filter_WashoutGain;
      public int _Axis5_DOF1_Filter_Boundary;
      public int _Axis5_DOF1_Filter_DeadZone;
      public int _Axis5_DOF1_Filter_WashoutReturn;

      public int _Axis5_DOF2_Filter_Smoothing;
      public double _Axis5_DOF2_Filter_WashoutGain;
      public int _Axis5_DOF2_Filter_Boundary;
      public int _Axis5_DOF2_Filter_DeadZone;
      public int _Axis5_DOF2_Filter_WashoutReturn;

      public int _Axis5_DOF3_Filter_Smoothing;
      public double _Axis5_DOF3_Filter_WashoutGain;
      public int _Axis5_DOF3_Filter_Boundary;
      public int _Axis5_DOF3_Filter_DeadZone;
      public int _Axis5_DOF3_Filter_WashoutReturn;

      public int _Axis5_DOF4_Filter_Smoothing;
      public double _Axis5_DOF4_Filter_WashoutGain;
      public int _Axis5_DOF4_Filter_Boundary;
      public int _Axis5_DOF4_Filter_DeadZone;
      public int _Axis5_DOF4_Filter_WashoutReturn;

      public int _Axis5_DOF5_Filter_Smoothing;
      public double _Axis5_DOF5_Filter_WashoutGain;
      public int _Axis5_DOF5_Filter_Boundary;
      public int _Axis5_DOF5_Filter_DeadZone;
      public int _Axis5_DOF5_Filter_WashoutReturn;

      public int _Axis5_DOF6_Filter_Smoothing;
      public double _Axis5_DOF6_Filter_WashoutGain;
      public int _Axis5_DOF6_Filter_Boundary;
      public int _Axis5_DOF6_Filter_DeadZone;
      public int _Axis5_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// Axis 6 is the last block of triples and filters. After its sixth filter group come only
      /// the traction-loss integers.
      /// </summary>
      public bool _Axis6DIR1;
      public string _Axis6DOF1;
      public int _Axis6PER1;

      public bool _Axis6DIR2;
      public string _Axis6DOF2;
      public int _Axis6PER2;

      public bool _Axis6DIR3;
      public string _Axis6DOF3;
      public int _Axis6PER3;

      public bool _Axis6DIR4;
      public string _Axis6DOF4;
      public int _Axis6PER4;

      public bool _Axis6DIR5;
      public string _Axis6DOF5;
      public int _Axis6PER5;

      public bool _Axis6DIR6;
      public string _Axis6DOF6;
      public int _Axis6PER6;

      /// <summary>
      /// Axis 6's filter groups are the final five-field groups in the struct. Any member added to
      /// every filter group has to be added here as well.
      /// </summary>
      public int _Axis6_DOF1_Filter_Smoothing;
      public double _Axis6_DOF1_Filter_WashoutGain;
      public int _Axis6_DOF1_Filter_Boundary;
      public int _Axis6_DOF1_Filter_DeadZone;
      public int _Axis6_DOF1_Filter_WashoutReturn;

      public int _Axis6_DOF2_Filter_Smoothing;
      public double _Axis6_DOF2_Filter_WashoutGain;
      public int _Axis6_DOF2_Filter_Boundary;
      public int _Axis6_DOF2_Filter_DeadZone;
      public int _Axis6_DOF2_Filter_WashoutReturn;

      public int _Axis6_DOF3_Filter_Smoothing;
      public double _Axis6_DOF3_Filter_WashoutGain;
      public int _Axis6_DOF3_Filter_Boundary;
      public int _Axis6_DOF3_Filter_DeadZone;
      public int _Axis6_DOF3_Filter_WashoutReturn;

      public int _Axis6_DOF4_Filter_Smoothing;
      public double _Axis6_DOF4_Filter_WashoutGain;
      public int _Axis6_DOF4_Filter_Boundary;
      public int _Axis6_DOF4_Filter_DeadZone;
      public int _Axis6_DOF4_Filter_WashoutReturn;

      public int _Axis6_DOF5_Filter_Smoothing;
      public double _Axis6_DOF5_Filter_WashoutGain;
      public int _Axis6_DOF5_Filter_Boundary;
      public int _Axis6_DOF5_Filter_DeadZone;
      public int _Axis6_DOF5_Filter_WashoutReturn;

      public int _Axis6_DOF6_Filter_Smoothing;
      public double _Axis6_DOF6_Filter_WashoutGain;
      public int _Axis6_DOF6_Filter_Boundary;
      public int _Axis6_DOF6_Filter_DeadZone;
      public int _Axis6_DOF6_Filter_WashoutReturn;

      /// <summary>
      /// Traction-loss values for all 36 axis and slot pairs, grouped six per axis in slot order.
      /// They follow the filter naming pattern but lie outside the filter groups. Code that copies
      /// a whole filter group field by field has to copy the matching value from here separately.
      /// </summary>
      public int _Axis1_DOF1_Filter_TractionLoss;
      public int _Axis1_DOF2_Filter_TractionLoss;
      public int _Axis1_DOF3_Filter_TractionLoss;
      public int _Axis1_DOF4_Filter_TractionLoss;
      public int _Axis1_DOF5_Filter_TractionLoss;
      public int _Axis1_DOF6_Filter_TractionLoss;

      /// <summary>
      /// Axis 2's traction-loss fields, slots 1 through 6. The same six-per-axis order repeats for
      /// each of axes 3 to 6 below.
      /// </summary>
      public int _Axis2_DOF1_Filter_TractionLoss;
      public int _Axis2_DOF2_Filter_TractionLoss;
      public int _Axis2_DOF3_Filter_TractionLoss;
      public int _Axis2_DOF4_Filter_TractionLoss;
      public int _Axis2_DOF5_Filter_TractionLoss;
      public int _Axis2_DOF6_Filter_TractionLoss;

      public int _Axis3_DOF1_Filter_TractionLoss;
      public int _Axis3_DOF2_Filter_TractionLoss;
      public int _Axis3_DOF3_Filter_TractionLoss;
      public int _Axis3_DOF4_Filter_TractionLoss;
      public int _Axis3_DOF5_Filter_TractionLoss;
      public int _Axis3_DOF6_Filter_TractionLoss;

      public int _Axis4_DOF1_Filter_TractionLoss;
      public int _Axis4_DOF2_Filter_TractionLoss;
      public int _Axis4_DOF3_Filter_TractionLoss;
      public int _Axis4_DOF4_Filter_TractionLoss;
      public int _Axis4_DOF5_Filter_TractionLoss;
      public int _Axis4_DOF6_Filter_TractionLoss;

      public int _Axis5_DOF1_Filter_TractionLoss;
      public int _Axis5_DOF2_Filter_TractionLoss;
      public int _Axis5_DOF3_Filter_TractionLoss;
      public int _Axis5_DOF4_Filter_TractionLoss;
      public int _Axis5_DOF5_Filter_TractionLoss;
      public int _Axis5_DOF6_Filter_TractionLoss;

      public int _Axis6_DOF1_Filter_TractionLoss;
      public int _Axis6_DOF2_Filter_TractionLoss;
      public int _Axis6_DOF3_Filter_TractionLoss;
      public int _Axis6_DOF4_Filter_TractionLoss;
      public int _Axis6_DOF5_Filter_TractionLoss;
      /// <summary>
      /// Final field of the struct, the traction loss for axis 6, slot 6. Like every int here it
      /// defaults to 0. Adding a field anywhere grows every copy of the struct, since all fields
      /// live inline in the value.
      /// </summary>
      public int _Axis6_DOF6_Filter_TractionLoss;
    }
  }
}
