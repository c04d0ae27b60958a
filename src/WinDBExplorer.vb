''' <summary>
''' Holds Boolean switches in groups; they are private to this module and, being module-level, keep
''' one shared value for the whole run of the program.
''' </summary>
Module WinDBExplorer
    ''' <summary>
    ''' The only switch that starts True; every other switch here starts False.
    ''' </summary>
    Private ON_DashBoard As Boolean = True

    Private ON_Asset As Boolean = False
    Private ON_Ship As Boolean = False
    Private ON_User As Boolean = False
    Private ON_Group As Boolean = False

    Private ON_Log As Boolean = False
    Private ON_Staff As Boolean = False

    Private SB_Composite As Boolean = False
    Private SB_NetCDF As Boolean = False
    Private SB_CalbeviaPost_3D As Boolean = False
    Private SB_CalbeviaPost_2D_Other As Boolean = False

    Private ContourSideA3DM As Boolean = False
    Private ContourSideB3DM As Boolean = False
    Private ContourSideC3DM As Boolean = False
    Private ContourSideD3DM As Boolean = False

End Module
