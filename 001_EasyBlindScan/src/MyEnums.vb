' Declares public enumerations that name fixed sets of choices, from options panels and playback
' types to archive formats and command-line actions. None sets explicit values, so each member
' takes an Integer counting up from zero in declaration order. Inserting or reordering members
' therefore changes the numbers they stand for.
#Region "Public Enums"

Public Enum OptionsPanelsEnum
    Show_Infos
    Show_Options
    Show_Plugins
    Show_DVBServer
    Show_Weather
End Enum

Public Enum PlayingFileType_
    File
    Radio
    TV
    None
End Enum

''' <summary>
''' Disabled comes first in this enum, so it takes the value zero.
''' </summary>
Public Enum SearchMode_
    Disabled
    Internet
    OnSat
    Estimation
    Factor
End Enum

Public Enum LoopType_
    Disabled
    Revolution
    Fast
    Regular
    RegularAutomatic
End Enum

Public Enum XVideoMode
    Disabled
    Clone
    Upper
    Lower
    FourFourWindows
End Enum

Public Enum PanelsEnum
    RecordOrScheduleModePanel
    TransponderChangerProgressBarPanel
    RecorderBare
    SignalBargraphs
    SeaLevelBarAndConstellation
    ConstellationBar
    TextureBar
    ConfigsOpenCloseButtons
    DiseqcButtons
    VarProgressBar
    VideoCenter
    ''' <summary>
    ''' NoPanel is declared last and takes the value 11, after the eleven named panels.
    ''' </summary>
    NoPanel
End Enum

Public Enum PartialOrHeight
    PartialWidth
    PartialHeight
    Complete
End Enum

Public Enum ActionID
    Play
    Parse
    Me_MeOn
    Me_Mute
    Me_Ws
    Me_Vu
    Me_Station
    Me_Space
    Me_Guide
    Me_Options
End Enum

Public Enum AudioLanguageMode
    Users
    Operating_System
End Enum

Public Enum Archieve
    Zip
    GZip
End Enum

Public Enum InformationsTypes
    OperatingSystem
    Network
    Number
    OnLine
End Enum

Public Enum _ClipBoard
    Modern_Style
    Classic_Style
    Combine
    Separate
End Enum

Public Enum _CMDLine
    Play
    Lnb
    Filter
    Motor
    BuyMe
End Enum

Public Enum XYZ
    H
    V
    P
End Enum

#End Region
