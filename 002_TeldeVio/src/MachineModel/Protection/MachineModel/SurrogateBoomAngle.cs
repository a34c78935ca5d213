/*
 * Holds one angle per boom in a five-slot array and serves it through three boom-angle interfaces.
 * Every getter and setter reads or writes the same slot for a given EBooms value, whether it is
 * reached through IBoomAngleCurrent, IBoomAnglePreemptive or the public methods. An angle set
 * through one interface is therefore read back unchanged through the others.
 */
using Support.Sensor.BoomAngles;
using Support.SharedSystemTypes;

namespace MachineModel.Protection.MachineModel
{
    public class SurrogateBoomAngle : IBoomAngleCurrent, IBoomAngleBase, IBoomAnglePreemptive
    {
        void IBoomAngleCurrent.set_FilteredCalibratedAngle(EBooms sensor, double value)
        {
            IBoomAngleCurrent_set_FilteredCalibratedAngle(sensor, value);
        }

        void IBoomAnglePreemptive.set_FilteredCalibratedAngle(EBooms sensor, double value)
        {
            IBoomAnglePreemptive_set_FilteredCalibratedAngle(sensor, value);
        }

        double IBoomAngleCurrent.FilteredCalibratedAngle(EBooms sensor)
        {
            return IBoomAngleCurrent_FilteredCalibratedAngle(sensor);
        }

        double IBoomAnglePreemptive.FilteredCalibratedAngle(EBooms sensor)
        {
            return IBoomAnglePreemptive_FilteredCalibratedAngle(sensor);
        }

        /// <summary>
        /// Indexed by the integer value of EBooms; slots never set read as 0.
        /// </summary>
        readonly double[] _angle = new double[5];

        public void set_FilteredCalibratedAngle(EBooms sensor, double value)
        {
            _angle[(int) sensor] = value;
        }

        public double FilteredCalibratedAngle(EBooms sensor)
        {
            return _angle[(int) sensor];
        }

        public void IBoomAnglePreemptive_set_FilteredCalibratedAngle(EBooms sensor, double value)
        {
            _angle[(int)sensor] = value;
        }

        public void IBoomAngleCurrent_set_FilteredCalibratedAngle(EBooms sensor, double value)
        {
            _angle[(int)sensor] = value;
        }

        public double IBoomAngleCurrent_FilteredCalibratedAngle(EBooms sensor)
        {
            return _angle[(int)sensor];
        }

        public double IBoomAnglePreemptive_FilteredCalibratedAngle(EBooms sensor)
        {
            return _angle[(int)sensor];
        }
    }
}
