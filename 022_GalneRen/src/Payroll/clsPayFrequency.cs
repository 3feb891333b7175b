/*
 * Converts a pay frequency between three forms: the Enums.PayFrequency value, its display text,
 * and which of seven radio buttons is checked. The static methods turn an enum value into text,
 * either the full description or just "Week"/"Month". The instance methods work the other way,
 * reading the checked button or parsing text back into an enum, and hand the result out through a
 * ref parameter. The radio buttons are only references that callers assign through the properties.
 * They must be set on the object passed to GetPayFrequencyEnumFromControls before it is called.
 */
using System;
using System.Windows.Forms;


namespace GalneRen.Payroll
{
    /// <summary>
    /// Holds references to radio buttons that live on a form, so the pay frequency choice can be
    /// read without the form itself.
    /// </summary>
    public class clsPayFrequency
    {
        /// <summary>
        /// Monthly
        /// </summary>
        private RadioButton mradMonthly;
        /// <summary>
        /// Weekly
        /// </summary>
        private RadioButton mradWeekly;
        /// <summary>
        /// 2 - Weekly
        /// </summary>
        private RadioButton mrad2Weekly;
        /// <summary>
        /// 4 - Weekly
        /// </summary>
        private RadioButton mrad4Weekly;
        /// <summary>
        /// Quarterly
        /// </summary>
        private RadioButton mradQuarterly;
        /// <summary>
        /// Half-Yearly
        /// </summary>
        private RadioButton mradHalfYearly;
        /// <summary>
        /// Annual
        /// </summary>
        private RadioButton mradAnnually;
        /// <summary>
        /// Monthly
        /// </summary>
        public RadioButton radMonthly { get => mradMonthly; set => mradMonthly = value; }
        /// <summary>
        /// Weekly
        /// </summary>
        public RadioButton radWeekly { get => mradWeekly; set => mradWeekly = value; }
        /// <summary>
        /// 2 - Weekly
        /// </summary>
        public RadioButton rad2Weekly { get => mrad2Weekly; set => mrad2Weekly = value; }
        /// <summary>
        /// 4 - Weekly
        /// </summary>
        public RadioButton rad4Weekly { get => mrad4Weekly; set => mrad4Weekly = value; }
        /// <summary>
        /// Quarterly
        /// </summary>
        public RadioButton radQuarterly { get => mradQuarterly; set => mradQuarterly = value; }
        /// <summary>
        /// Half-Yearly
        /// </summary>
        public RadioButton radHalfYearly { get => mradHalfYearly; set => mradHalfYearly = value; }
        /// <summary>
        /// Annual
        /// </summary>
        public RadioButton radAnnually { get => mradAnnually; set => mradAnnually = value; }

        /// <summary>
        /// Weekly, 2-weekly and 4-weekly give "Week". None, Monthly, Quarterly, Half-Yearly and
        /// Annual give "Month". An enum value outside these eight cases leaves the result as an
        /// empty string.
        /// </summary>
        public static string GetWeekOrMonthDescriptionFromEnum(Enums.PayFrequency venmPayFrequency)
        {
            string strWeekOrMonthDescription = "";

            switch (venmPayFrequency)
            {
                // None is reported as "Month", matching the monthly fallback used elsewhere in
                // this class.
                case Enums.PayFrequency.PayFrequencyNone:
                    {
                        strWeekOrMonthDescription = "Month";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyMonthly:
                    {
                        strWeekOrMonthDescription = "Month";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyWeekly:
                    {
                        strWeekOrMonthDescription = "Week";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency2Weekly:
                    {
                        strWeekOrMonthDescription = "Week";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency4Weekly:
                    {
                        strWeekOrMonthDescription = "Week";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyQuarterly:
                    {
                        strWeekOrMonthDescription = "Month";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyHalfYearly:
                    {
                        strWeekOrMonthDescription = "Month";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyAnnually:
                    {
                        strWeekOrMonthDescription = "Month";
                        break;
                    }
            }

            return strWeekOrMonthDescription;
        }

        /// <summary>
        /// These texts are the same strings GetPayFrequencyEnumFromDescription matches on, so the
        /// two methods round-trip. The exception is None: it becomes "Monthly" and so comes back as
        /// PayFrequencyMonthly. An unlisted value returns an empty string.
        /// </summary>
        public static string GetPayFrequencyDescriptionFromEnum(Enums.PayFrequency venmPayFrequency)
        {
            string strPayFrequencyDescription = "";

            switch (venmPayFrequency)
            {
                case Enums.PayFrequency.PayFrequencyNone:
                    {
                        strPayFrequencyDescription = "Monthly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyMonthly:
                    {
                        strPayFrequencyDescription = "Monthly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyWeekly:
                    {
                        strPayFrequencyDescription = "Weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency2Weekly:
                    {
                        strPayFrequencyDescription = "2-weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency4Weekly:
                    {
                        strPayFrequencyDescription = "4-weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyQuarterly:
                    {
                        strPayFrequencyDescription = "Quarterly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyHalfYearly:
                    {
                        strPayFrequencyDescription = "Half-Yearly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyAnnually:
                    {
                        strPayFrequencyDescription = "Annual";
                        break;
                    }
            }

            return strPayFrequencyDescription;
        }

        /// <summary>
        /// Gives the same mapping as the static overload but writes into the ref string. When the
        /// value matches no case, the caller's string is left as it was.
        /// </summary>
        public bool GetPayFrequencyDescriptionFromEnum(Enums.PayFrequency venmPayFrequency, ref string rstrPayFrequencyDescription)
        {
            bool blnPayFrequency = false;

            switch (venmPayFrequency)
            {
                case Enums.PayFrequency.PayFrequencyNone:
                    {
                        rstrPayFrequencyDescription = "Monthly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyMonthly:
                    {
                        rstrPayFrequencyDescription = "Monthly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyWeekly:
                    {
                        rstrPayFrequencyDescription = "Weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency2Weekly:
                    {
                        rstrPayFrequencyDescription = "2-weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequency4Weekly:
                    {
                        rstrPayFrequencyDescription = "4-weekly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyQuarterly:
                    {
                        rstrPayFrequencyDescription = "Quarterly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyHalfYearly:
                    {
                        rstrPayFrequencyDescription = "Half-Yearly";
                        break;
                    }
                case Enums.PayFrequency.PayFrequencyAnnually:
                    {
                        rstrPayFrequencyDescription = "Annual";
                        break;
                    }
            }

            // Set once the switch finishes, whether or not a case matched, so the result does not
            // say whether the ref string was written.
            blnPayFrequency = true;

            return blnPayFrequency;
        }

        /// <summary>
        /// Reads the radio buttons of vobjPayFrequency, not of this instance. Any exception, such
        /// as a NullReferenceException from a button that was never assigned, is passed on to the
        /// caller.
        /// </summary>
        public bool GetPayFrequencyEnumFromControls(clsPayFrequency vobjPayFrequency, ref Enums.PayFrequency rintenumPayFrequency)
        {
            bool blnPayFrequency = false;

            try
            {
                // Buttons are tested in a fixed order, and the first checked one wins. radMonthly
                // is never read: if none of the other six is checked, the result is
                // PayFrequencyMonthly, even when no button is checked at all.
                if (vobjPayFrequency.radWeekly.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequencyWeekly; } else if (vobjPayFrequency.rad2Weekly.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequency2Weekly; } else if (vobjPayFrequency.rad4Weekly.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequency4Weekly; } else if (vobjPayFrequency.radQuarterly.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequencyQuarterly; } else if (vobjPayFrequency.radHalfYearly.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequencyHalfYearly; } else if (vobjPayFrequency.radAnnually.Checked == true) { rintenumPayFrequency = Enums.PayFrequency.PayFrequencyAnnually; } else { rintenumPayFrequency = Enums.PayFrequency.PayFrequencyMonthly; }

                blnPayFrequency = true;
            }
            catch (Exception e)
            {
                blnPayFrequency = false;
                throw e;
            }

            return blnPayFrequency;
        }

        /// <summary>
        /// Parses display text back into the enum, with a case-sensitive match. For example,
        /// "Quarterly" gives PayFrequencyQuarterly when the flag is true and PayFrequencyMonthly
        /// when it is false. The method returns true on every path that does not throw.
        /// </summary>
        public bool GetPayFrequencyEnumFromDescription(string strPayFrequencyDescription, bool vblnIncludeAlternativeMonthlyPayFrequencies, ref Enums.PayFrequency rintenumPayFrequency)
        {
            bool blnPayFrequency = true;

            try
            {
                if (vblnIncludeAlternativeMonthlyPayFrequencies)
                {
                    // With the flag set, all seven descriptions are recognised. Text that matches
                    // none of them, including "weekly" in lower case, leaves the ref value
                    // unchanged.
                    switch (strPayFrequencyDescription)
                    {
                        case "Monthly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyMonthly;
                                break;
                            }
                        case "Weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyWeekly;
                                break;
                            }
                        case "2-weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequency2Weekly;
                                break;
                            }
                        case "4-weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequency4Weekly;
                                break;
                            }
                        case "Quarterly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyQuarterly;
                                break;
                            }
                        case "Half-Yearly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyHalfYearly;
                                break;
                            }
                        case "Annual":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyAnnually;
                                break;
                            }
                    }
                }
                else
                {
                    // Without the flag, only the three weekly descriptions keep their own value.
                    // Everything else falls to the default.
                    switch (strPayFrequencyDescription)
                    {
                        case "Weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyWeekly;
                                break;
                            }
                        case "2-weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequency2Weekly;
                                break;
                            }
                        case "4-weekly":
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequency4Weekly;
                                break;
                            }

                        // Quarterly, Half-Yearly, Annual, unknown and empty text all collapse to
                        // monthly here.
                        default:
                            {
                                rintenumPayFrequency = Enums.PayFrequency.PayFrequencyMonthly;
                                break;
                            }
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }

            return blnPayFrequency;
        }

        /// <summary>
        /// Does a case-insensitive substring test, so "Weekly", "2-weekly" and "4-weekly" give true
        /// and "Monthly" or "Annual" give false. A null string throws.
        /// </summary>
        public static bool CheckPayFrequencyWeeklyIncrements(string strPayFrequency)
        {
            if (strPayFrequency.ToUpper().Contains("WEEK"))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// The int is cast to the enum without a range check. A number matching no case in
        /// GetPayFrequencyDescriptionFromEnum yields an empty description and therefore false.
        /// </summary>
        public static bool CheckPayFrequencyWeeklyIncrements(int intPayFrequency)
        {
            // Reuses the static description mapping, so which frequencies count as weekly comes
            // from one table. For example, PayFrequency4Weekly gives "4-weekly", which upper-cases
            // to "4-WEEKLY" and contains "WEEK", so the result is true.
            string strPayFrequencyDescription = GetPayFrequencyDescriptionFromEnum((Enums.PayFrequency)intPayFrequency);

            if (strPayFrequencyDescription.ToUpper().Contains("WEEK"))
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }
}
