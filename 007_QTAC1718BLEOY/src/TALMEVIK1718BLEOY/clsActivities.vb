Option Strict Off
Option Explicit On

''' <summary>
''' The activities of 2017-18 (tblActivity).
''' </summary>
Public Class clsActivities

    ''' <summary>
    ''' tblActivity.lngenmState; a new activity starts at 0, Current.
    ''' </summary>
    Public Enum States
        Current = 0
    End Enum

End Class
