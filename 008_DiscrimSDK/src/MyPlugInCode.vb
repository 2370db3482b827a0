' Generates G-code text for two milling profiles from numeric strings and tracks the host's active
' document and parser. Both generators clear and refill one shared StringBuilder and return its
' text, so each result holds only that call's moves, and calls must not overlap. Every coordinate
' goes through Fmt, which writes invariant-culture decimals. The two event handlers keep
' DiscrimDoc and mParser pointing at the host's current document and parser.
Option Compare Text

Imports System.Globalization

Friend Module MyPlugInCode
  '================================================================================
  'When an instance of this type of plugin is added to the host system, the global
  'static variable "Discrim" will be initialized to reference the host application.
  '================================================================================
  Public WithEvents Discrim As IDiscrimApp

  Public WithEvents DiscrimDoc As IDiscrimDoc

  Private WithEvents mParser As IDiscrimParser

  ''' <summary>
  ''' Shared by both generators; each one empties it on entry, so it carries no state between calls.
  ''' </summary>
  Private Output As New System.Text.StringBuilder

#Region "Command Handlers"
  Private Sub AfterDocumentActivate(ByVal activeDoc As IDiscrimDoc) Handles Discrim.AfterDocumentActivate
    ' Because DiscrimDoc is WithEvents, assigning it moves the OnStartParsing handler to the newly
    ' active document.
    DiscrimDoc = activeDoc
  End Sub

  'This Function will output G-code for the Tear drop Profile Change
  Public Function TearV_Drop(ByVal sXctr As String, ByVal sYctr As String, ByVal sTdia As String, ByVal sFinDia As String, ByVal sZlevel As String) As String
    Dim d1, r1, r2 As Single

    Output.Length = 0

    Const ArcToRadiusRatio As Double = 0.4142135
    Const Hsin45 As Double = 0.7071067

    ' The string inputs are converted through FormatNumber and then implicitly to Single, which
    ' uses the current culture, while Fmt writes output in invariant culture.
    Dim Xctr As Single = FormatNumber(sXctr)
    Dim Yctr As Single = FormatNumber(sYctr)
    Dim Zlevel As Single = FormatNumber(sZlevel)
    Dim FinDia As Single = FormatNumber(sFinDia)
    Dim Tdia As Single = FormatNumber(sTdia)

    ' d1 is the radial distance from the tool to the finished size. Example: FinDia 10, Tdia 4
    ' gives d1 3, r1 about 1.2426 and r2 about 0.8787.
    d1 = (FinDia - Tdia) / 2
    r1 = d1 * ArcToRadiusRatio
    r2 = Hsin45 * r1

    Output.Append("G0 G90 X" & Fmt(Xctr) & " Y" & Fmt(Yctr) & vbNewLine)
    Output.Append("G1 X" & Fmt(Xctr) & " Y" & Fmt(Yctr) & vbNewLine)
    Output.Append("Z" & Fmt(Zlevel) & " F50.0" & vbNewLine)
    ' The lead-in point lies r1 from the centre, at 45 degrees below and to the right, and the
    ' following G3 arc brings the tool to radius d1 on the X axis.
    Output.Append("X" & Fmt(Xctr + r2) & " Y" & Fmt(r2 * -1 + Yctr) & " F10.0" & vbNewLine)
    Output.Append("G3 X" & Fmt(d1 + Xctr) & " Y" & Fmt(Yctr) & " I" & Fmt(r2) & " J" & Fmt(r2) & vbNewLine)
    ' Repeated modal G3 lines with I = -d1 cut two full circles of radius d1 around the centre.
    Output.Append("I" & Fmt(d1 * -1) & " J0.0" & vbNewLine)
    Output.Append("I" & Fmt(d1 * -1) & " J0.0" & vbNewLine)
    Output.Append("G3 X" & Fmt(r2 + Xctr) & " Y" & Fmt(r2 + Yctr) & " I" & Fmt(r1 * -1) & " J0.0" & vbCrLf)
    Output.Append("G1 X" & Fmt(Xctr) & " Y" & Fmt(Yctr) & vbNewLine)
    Output.Append("G0 Z2.0" & vbNewLine)

    Return Output.ToString
  End Function

  'This Function will output G-code for Spiral V face change
  Public Function SpiralV_Face(ByVal sXwid As String, ByVal sYhight As String, ByVal sTdia As String) As String

    Dim DistCounter, PassCount, Finished As Single
    Dim r, xo, xi, yo, yi As Single
    Dim xLeft, xRight, yTop, yBottom As Single
    DistCounter = 0.0
    Finished = 0.0
    Output.Length = 0

    Dim Tdia As Single = FormatNumber(sTdia)
    Dim Xwid As Single = FormatNumber(sXwid)
    Dim Yhight As Single = FormatNumber(sYhight)

    r = Tdia * 0.5
    xi = sXwid / 2
    xo = xi * -1
    yi = sYhight / 2
    yo = yi * -1

    If Xwid < Yhight Then
      Xwid = Yhight
    End If

    ' PassCount is Yhight / r rounded up. Example: Yhight 9, r 2 gives Int 4, and 4*2 is not 9, so
    ' PassCount is 5.
    PassCount = Int(Yhight / r)

    If (PassCount * r) = Yhight Then
      PassCount = PassCount
    Else
      PassCount = PassCount + 1
    End If

    'Start with cutting channel for the edge
    If Tdia - Yhight > 0 Then
      xLeft = xo - (Tdia * 0.75)
      Output.Append("G0 X" & Fmt(xLeft) & " Y" & "0." & vbNewLine)
      Output.Append("G1 Z" & "0.0" & " F100.0" & vbNewLine)
      Output.Append("X" & Fmt(xi) & " F35.0" & vbNewLine)
      Output.Append("G0 Z2.0" & vbNewLine)
      Finished = 1
    End If

    If Finished = 1 Then
      Return Output.ToString
    End If

    'Check if we need to do the side of channel
    If Tdia = Yhight Then
      xLeft = xo - (Tdia * 0.75)
      Output.Append("G0 X" & Fmt(xLeft) & " Y" & Fmt(yi) & vbNewLine)
      Output.Append("G1 Z" & "0.0" & " F100.0" & vbNewLine)
      Output.Append("X" & Fmt(xi) & " F35.0" & vbNewLine)
      Output.Append("Y" & Fmt(yo) & vbNewLine)
      Output.Append("X" & Fmt(xLeft) & vbNewLine)
      Output.Append("G0 Z2.0" & vbNewLine)
      Finished = 1
    End If

    If Finished = 1 Then
      Return Output.ToString
    End If

    'Now do the normal cutting cycle for the face of material
    xRight = xi
    xLeft = xo
    yTop = yi
    yBottom = yo
    Output.Append("G0 X" & Fmt(xLeft - Tdia) & " Y" & Fmt(yi) & vbNewLine)
    Output.Append("G1 Z" & "0.0" & " F35.0" & vbNewLine)

    If DistCounter = 0.0 Then
      Output.Append("X" & Fmt(xRight) & vbNewLine)  'First (Top) move of profile
      Output.Append("Y" & Fmt(yBottom) & vbNewLine)  'First (Right side) move of profile
      Output.Append("X" & Fmt(xLeft) & vbNewLine)  'First (Bottom) move of profile
      ' The first outer loop counts as two passes toward PassCount.
      DistCounter = DistCounter + 2.0
    End If

    ' Each half-loop steps inward by r, then mirrors the step to the bottom and left by negation.
    ' Each half-loop adds 1 to DistCounter. Example: with PassCount 5 the counter goes 3 and 4,
    ' then reaches 5 on a top and right half, so the tool exits past xi + Tdia.
    While DistCounter <= PassCount
      yTop = yTop - r
      xRight = xRight - r

      Output.Append("Y" & Fmt(yTop) & vbNewLine)
      Output.Append("X" & Fmt(xRight) & vbNewLine)

      DistCounter = DistCounter + 1.0

      If DistCounter = PassCount Then
        Output.Append("X" & Fmt(xi + Tdia) & vbNewLine)
        Output.Append("G0 Z2.0" & vbNewLine)
        Finished = 1
      End If

      If Finished = 1 Then
        Return Output.ToString
      End If

      yBottom = yTop * -1.0
      xLeft = xRight * -1.0
      Output.Append("Y" & Fmt(yBottom) & vbNewLine)
      Output.Append("X" & Fmt(xLeft) & vbNewLine)
      DistCounter = DistCounter + 1.0

      If DistCounter = PassCount Then
        Output.Append("X" & Fmt(xo - Tdia) & vbNewLine)
        Output.Append("G0 Z2.0" & vbNewLine)
        Finished = 1
      End If

      If Finished = 1 Then
        Return Output.ToString
      End If

    End While

    ' Reached only if DistCounter steps past PassCount without equalling it.
    Return ""
  End Function


  Public Function Fmt(ByVal v As Single) As String
    ' The pattern gives one to four decimals, for example 5 becomes "5.0" and 0.87867 becomes
    ' "0.8787".
    Return v.ToString("##0.0###", NumberFormatInfo.InvariantInfo)
  End Function

  Private Sub DiscrimDoc_OnStartParsing(ByVal parser As IDiscrimParser) Handles DiscrimDoc.OnStartParsing
    ' Holds the parser from the latest parse start so that mParser event handlers attach to it.
    mParser = parser
  End Sub
#End Region

End Module
