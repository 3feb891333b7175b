namespace VALRAVAN
{
    public class clsEnum
    {


        /// <summary>
        /// Options for Messages.
        /// </summary>
        public enum enmMessageType
        {
            /// <summary>
            /// Explicit numbers keep each member's value fixed if members are reordered.
            /// </summary>
            Urgent =0,
            Critical = 1,
            Warning = 2,
            Information = 3
        }
    }
}
