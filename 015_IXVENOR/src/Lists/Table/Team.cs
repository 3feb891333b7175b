/*
 * Holds one team as a mutable object with an int key, a name and a previous-year key, each behind
 * a pass-through get/set property. The constructor sets both ints to 0 and the name to "".
 */
namespace IXVENOR.Lists.Table
{
    public class Team
    {

        int _lngPKTeam;
        string _strTeamName;        
        int _lngFKTeamPreviousYear;       

       


        public int lngPKTeam
        {
            get
            {
                return _lngPKTeam;
            }
            set
            {
                _lngPKTeam = value;
            }
        }

        public string strTeamName
        {
            get
            {
                return _strTeamName;
            }
            set
            {
                _strTeamName = value;
            }
        }

        public int lngFKTeamPreviousYear
        {
            get
            {
                return _lngFKTeamPreviousYear;
            }
            set
            {
                _lngFKTeamPreviousYear = value;
            }
        }


	    /// <summary>
	    /// The setters accept any value afterwards, including null for strTeamName and names
	    /// repeated across instances.
	    /// </summary>
	    public Team()
				{
             
                _lngPKTeam = 0;
                _strTeamName = "";
                _lngFKTeamPreviousYear= 0;
            }

    }
}
