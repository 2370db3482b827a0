' PLAIN STAND-IN for the program's G-code parser behind IDiscrimDoc.OnStartParsing (part of a
' renderer that is not rebuilt). It walks the lines, keeps the modal X, Y, Z and the motion mode
' G0-G3 (arcs are taken as straight moves), and raises OnProgStart, the motion-record events,
' OnToolChanged, OnCustomAddress for registered addresses and OnProgEnd.
Imports System.Text.RegularExpressions
Imports DiscrimSDK

Public Class BackplotParser
    Implements IDiscrimParser

    ''' <summary>One straight move in XY, with the 1-based line it comes from.</summary>
    Public Structure Move
        Public FromPoint As PointF
        Public ToPoint As PointF
        Public Rapid As Boolean
        Public Line As Integer
    End Structure

    Public Event OnCustomAddress As IDiscrimParser.OnCustomAddressEventHandler Implements IDiscrimParser.OnCustomAddress
    Public Event OnProgStart As IDiscrimParser.OnProgStartEventHandler Implements IDiscrimParser.OnProgStart
    Public Event OnProgEnd As IDiscrimParser.OnProgEndEventHandler Implements IDiscrimParser.OnProgEnd
    Public Event BeforeMotionRecAdded As IDiscrimParser.BeforeMotionRecAddedEventHandler Implements IDiscrimParser.BeforeMotionRecAdded
    Public Event AfterMotionRecAdded As IDiscrimParser.AfterMotionRecAddedEventHandler Implements IDiscrimParser.AfterMotionRecAdded
    Public Event OnToolChanged As IDiscrimParser.OnToolChangedEventHandler Implements IDiscrimParser.OnToolChanged
    Public Event OnParseError As IDiscrimParser.OnParseErrorEventHandler Implements IDiscrimParser.OnParseError
    Public Event OnProgress As IDiscrimParser.OnProgressEventHandler Implements IDiscrimParser.OnProgress

    Private Shared ReadOnly WordPattern As New Regex("([A-Z])\s*([-+]?\d*\.?\d+)", RegexOptions.IgnoreCase)
    Private ReadOnly mCustom As New Dictionary(Of Char, Single)
    Private ReadOnly mInserted As New List(Of KeyValuePair(Of Integer, String))
    Private ReadOnly mMoves As New List(Of Move)

    Public ReadOnly Property Moves As List(Of Move)
        Get
            Return mMoves
        End Get
    End Property

    Public Sub RegisterCustomAddress(ByVal address As Char, ByVal value As Single) Implements IDiscrimParser.RegisterCustomAddress
        mCustom(Char.ToUpperInvariant(address)) = value
    End Sub

    ''' <summary>Adds a block of code to be parsed after the given line.</summary>
    Public Sub InsertMotionRecord(ByVal linePos As Integer, ByVal mode As Motion, ByVal arcPlane As Integer, ByVal newProfile As Boolean, ByVal gcode As String) Implements IDiscrimParser.InsertMotionRecord
        mInserted.Add(New KeyValuePair(Of Integer, String)(linePos, "G" & CInt(mode) & " " & gcode))
    End Sub

    ''' <summary>Parses the code into Moves, raising the parser events on the way.</summary>
    Public Sub Parse(ByVal code As String, ByVal name As String)
        mMoves.Clear()
        Dim registers(CInt(AlphaChars.AXIS)) As Single
        Dim arcData(CInt(DiscrimSDK.ArcData.ANGLE_2)) As Single
        Dim motion As Integer = 0
        Dim lines As String() = code.Replace(vbCr, "").Split(ControlChars.Lf)
        RaiseEvent OnProgStart(name, 1)
        For n As Integer = 0 To lines.Length - 1
            Dim blocks As New List(Of String) From {lines(n)}
            blocks.AddRange(mInserted.Where(Function(i) i.Key = n + 1).Select(Function(i) i.Value))
            For Each block As String In blocks
                Dim text As String = Regex.Replace(block, "\(.*?\)|;.*$", "")
                Dim before As New PointF(registers(AlphaChars.X), registers(AlphaChars.Y))
                Dim moved As Boolean = False
                For Each w As Match In WordPattern.Matches(text)
                    Dim address As Char = Char.ToUpperInvariant(w.Groups(1).Value(0))
                    Dim value As Single = CSng(Val(w.Groups(2).Value))
                    If mCustom.ContainsKey(address) Then
                        RaiseEvent OnCustomAddress(address, value, registers, arcData)
                        Continue For
                    End If
                    Select Case address
                        Case "G"c
                            If value >= 0 AndAlso value <= 3 AndAlso value = Math.Floor(value) Then motion = CInt(value)
                        Case "X"c, "Y"c, "Z"c
                            registers(Asc(address) - Asc("A"c)) = value
                            moved = True
                        Case "T"c
                            registers(AlphaChars.T) = value
                            RaiseEvent OnToolChanged(value)
                        Case Else
                            If address >= "A"c AndAlso address <= "Z"c Then registers(Asc(address) - Asc("A"c)) = value
                    End Select
                Next
                If moved Then
                    registers(AlphaChars.G) = motion
                    RaiseEvent BeforeMotionRecAdded(registers, arcData)
                    mMoves.Add(New Move With {.FromPoint = before, .ToPoint = New PointF(registers(AlphaChars.X), registers(AlphaChars.Y)), .Rapid = motion = 0, .Line = n + 1})
                    RaiseEvent AfterMotionRecAdded(registers, arcData)
                End If
            Next
            If lines.Length > 1 Then RaiseEvent OnProgress(CInt(100 * n / (lines.Length - 1)))
        Next
        RaiseEvent OnProgEnd(name, lines.Length)
    End Sub

End Class
