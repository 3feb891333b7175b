Option Strict Off
Option Explicit On

''' <summary>
''' The portal settings of the version 1 menu: the same portal login and connection test as frmSettings.
''' </summary>
Partial Friend Class frmPortalSettings
    Inherits frmSettings

End Class
