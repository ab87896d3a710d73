''' <summary>
''' Shared numeric codes and unit lengths used across the project. Grid systems, datums, error codes
''' and GPS speed units each form their own numbering, so equal numbers in different groups mean
''' unrelated things. All the codes are Short, and each group counts upward in steps of one.
''' Conversion factors are Doubles expressed in metres.
''' </summary>
Module modConst
    ' This Module handles all the Constants we need in our project.

    ' Codes for the different Grid types.
    Public Const NO_GRID As Short = 0
    ''' <summary>
    ''' The grid codes run without gaps from 0 to 44. A Short field left at its default of 0
    ''' therefore equals NO_GRID.
    ''' </summary>
    Public Const UTM_NORTH As Short = 1
    Public Const UTM_SOUTH As Short = 2
    Public Const BRITISH_GRID As Short = 3
    Public Const IRISH_GRID As Short = 4
    Public Const IRISH_GRID_ITM As Short = 5
    Public Const SWEDISH_GRID As Short = 6
    Public Const SWISS_GRID As Short = 7
    Public Const SWISS_GRID_LV95 As Short = 8
    Public Const FINNISH_GRID_ZONE_1 As Short = 9
    Public Const FINNISH_GRID_ZONE_2 As Short = 10
    Public Const FINNISH_GRID_ZONE_3 As Short = 11
    Public Const FINNISH_GRID_ZONE_4 As Short = 12
    Public Const UTM_ETRS_89 As Short = 13
    Public Const LUXEMBOURG_GRID As Short = 14
    Public Const UTM_AMG_84 As Short = 15
    Public Const UTM_MGA_94 As Short = 16
    Public Const AUSTRIAN_GRID_M28 As Short = 17
    Public Const AUSTRIAN_GRID_M31 As Short = 18
    Public Const AUSTRIAN_GRID_M34 As Short = 19
    Public Const NZTM As Short = 20
    Public Const NZMG As Short = 21
    Public Const BELGIUM_GRID As Short = 22
    Public Const FRENCH_GRID_ZONE_1 As Short = 23
    Public Const FRENCH_GRID_ZONE_2 As Short = 24
    Public Const FRENCH_GRID_ZONE_3 As Short = 25
    Public Const FRENCH_GRID_ZONE_4 As Short = 26
    Public Const FRENCH_GRID_RGF_93 As Short = 27
    Public Const UTM_ED_50 As Short = 28
    Public Const DHDN As Short = 29
    Public Const SPCS_27 As Short = 30
    Public Const SPCS_83 As Short = 31
    Public Const UTM_NAD_27 As Short = 32
    Public Const UTM_NAD_83 As Short = 33
    Public Const DUTCH_GRID As Short = 34
    Public Const ITALIAN_GRID_ZONE_1 As Short = 35
    Public Const ITALIAN_GRID_ZONE_2 As Short = 36
    Public Const NORWEGIAN_GRID_ZONE_1 As Short = 37
    Public Const NORWEGIAN_GRID_ZONE_2 As Short = 38
    Public Const NORWEGIAN_GRID_ZONE_3 As Short = 39
    Public Const NORWEGIAN_GRID_ZONE_4 As Short = 40
    Public Const NORWEGIAN_GRID_ZONE_5 As Short = 41
    Public Const NORWEGIAN_GRID_ZONE_6 As Short = 42
    Public Const NORWEGIAN_GRID_ZONE_7 As Short = 43
    Public Const NORWEGIAN_GRID_ZONE_8 As Short = 44

    ' Codes for the different Datum supported
    Public Const NO_DATUM As Short = 0
    ''' <summary>
    ''' The datum codes run from 0 to 26. NO_DATUM at 0 shares its value with NO_GRID, so a variable
    ''' holding 0 is ambiguous unless its group is known.
    ''' </summary>
    Public Const WGS_84 As Short = 1
    Public Const ETRS_89 As Short = 2
    Public Const OSGB_36 As Short = 3
    Public Const CH_1903_PLUS As Short = 4
    Public Const RT_90 As Short = 5
    Public Const IRELAND_65 As Short = 6
    Public Const FINLAND_HAYFORD As Short = 7
    Public Const LUREF As Short = 8
    Public Const WGS_72 As Short = 9

    Public Const AGD_84 As Short = 10
    Public Const GDA_94 As Short = 11

    Public Const MGI As Short = 12
    Public Const NZGD_49 As Short = 13
    Public Const NZGD_2000 As Short = 14
    Public Const NTF As Short = 15
    Public Const BD_72 As Short = 16
    Public Const ED_50 As Short = 17
    Public Const DHDN_RAUENBERG As Short = 18
    Public Const NAD_83 As Short = 19
    Public Const NAD_27_US_ALASKA As Short = 20
    Public Const NAD_27_US_EAST As Short = 21
    Public Const NAD_27_US_CONUS As Short = 22
    Public Const NAD_27_US_WEST As Short = 23
    Public Const AMERSFOORT As Short = 24
    Public Const ROME_40 As Short = 25
    Public Const NGO_48 As Short = 26

    ' Codes for the NmeaSyntax exception.
    Public Const ERR_SYNTAX_ERROR As Short = 10000
    ''' <summary>
    ''' The error codes start at 10000, well clear of the grid and datum ranges and still within
    ''' Short's limit of 32767.
    ''' </summary>
    Public Const ERR_INVALID_LICENSE_KEY As Short = 10001
    Public Const ERR_UNKNOWN_NMEA_SYNTAX As Short = 10002
    Public Const ERR_INVALID_ARGUMENT As Short = 10003
    Public Const ERR_OUT_OF_BOUNDS As Short = 10004
    Public Const ERR_UNEXPECTED_ERROR As Short = 10005

    ''' <summary>
    ''' This literal stops at 14 decimal places, so it may differ from Math.PI in its final bits.
    ''' </summary>
    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' The three foot lengths differ slightly: 1000 feet is 304.80061 m in US feet, 304.8 m in
    ''' international feet and 304.8007491 m in Irish feet.
    ''' </summary>
    Public Const US_FOOT As Double = 0.30480061 ' US Foot length (in meters).
    Public Const INT_FOOT As Double = 0.3048 ' Int Foot Length (in meters).
    Public Const IRELAND_FOOT As Double = 0.3048007491 ' Irish foot length (in meters).

    ' Units for GPS speed.
    Public Const GPS_KNOTS As Short = 0
    ''' <summary>
    ''' The speed units run from 0 to 3, so a Short left at 0 selects knots.
    ''' </summary>
    Public Const GPS_METERS_PER_SECOND As Short = 1
    Public Const GPS_KM_PER_HOUR As Short = 2
    Public Const GPS_MILES_PER_HOUR As Short = 3

End Module
