Friend Module KommunikationsParameter
    ' --------------------------------------------------------------------------
    ' The communication parameter area represents the part of the software.
    ' Namely the modObrivoCommunication.bas and the ClassPort.bas.
    ' Each class in this area shold set theyr own parameters.
    ' --------------------------------------------------------------------------


    ' Attention: Do not add variables to this part of the software.
    ' Copy this variables from this module to modObrivoCommunication.bas.
    ' It's usefull for the communication.

    Public IstSchritteX As Integer
    ''' <summary>
    ''' These are shared module fields. Every caller reads and writes the same values, with no
    ''' locking.
    ''' </summary>
    Public IstSchritteY As Integer
    Public HomeWertX As Integer
    Public HomeWertY As Integer
    Public NullPunktX As Integer
    Public NullPunktY As Integer
    Public AchsFaktorX As Single
    Public AchsFaktorY As Single

    Public RampeStart As Short
    Public DrehRampeStart As Short

    Public FGMax1Achs As Short
    Public FGMax2Achs As Short
    Public RampeNr As Short
    Public FKMax As Short

    Public DrehRampeNr As Short

    ''' <summary>
    ''' Declared without bounds, so this stays Nothing until it is ReDim'd. Indexing it before that
    ''' throws.
    ''' </summary>
    Public Rampe() As RampStepType

    Public Structure RampStepType
        Dim Step_Renamed As Integer
        Dim Total As Integer
    End Structure

    Public ObrivoStop As Boolean
End Module
