' STAND-IN: a small working replacement for the Windows COM "Microsoft Script Control"
' (MSScriptControl.ScriptControl / ScriptControlClass), which this machine cannot have.
' It holds only the members MG_ScriptContainer calls. The script text added with AddCode is
' compiled by the Roslyn Visual Basic compiler as one module (Option Strict Off, Option Explicit
' Off, imports Microsoft.VisualBasic and System); every AddObject name becomes a global of type
' Object in that module, and Run calls a procedure of it by name. VBScript-only syntax that Visual
' Basic rejects is reported as an error, through the Error event of DScriptControlSource_Event.
' Language, UseSafeSubset and Timeout are kept as given:
' this replacement does not restrict or interrupt a running script.
Imports System.IO
Imports System.Reflection
Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic
Imports Microsoft.CodeAnalysis.VisualBasic.Syntax

Namespace MSScriptControl

    ''' <summary>The control as the program declares it: its members and its Error event.</summary>
    Public Interface ScriptControl
        Inherits IScriptControl, DScriptControlSource_Event
        Shadows ReadOnly Property [Error] As ScriptError
    End Interface

    Public Interface DScriptControlSource_Event
        Event [Error]()
    End Interface

    Public Interface IScriptControl
        Property Language As String
        Property UseSafeSubset As Boolean
        Property Timeout As Integer
        ReadOnly Property Procedures As Procedures
        Sub AddObject(name As String, obj As Object, Optional addMembers As Boolean = False)
        Sub AddCode(code As String)
        Function Run(procedureName As String, ParamArray parameters As Object()) As Object
        Sub Reset()
    End Interface

    ''' <summary>The class the program creates.</summary>
    Public Class ScriptControlClass
        Implements ScriptControl

        Private Const ModuleName As String = "ScriptModule"

        Private ReadOnly mObjects As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mCode As New List(Of String)
        Private mAssembly As Assembly
        Private mProcedures As New Procedures(New List(Of String))

        Public Event ErrorRaised() Implements DScriptControlSource_Event.Error

        Public Property Language As String Implements IScriptControl.Language
        Public Property UseSafeSubset As Boolean Implements IScriptControl.UseSafeSubset
        Public Property Timeout As Integer Implements IScriptControl.Timeout

        Public ReadOnly Property [Error] As ScriptError = New ScriptError() Implements ScriptControl.Error

        Public ReadOnly Property Procedures As Procedures Implements IScriptControl.Procedures
            Get
                Return mProcedures
            End Get
        End Property

        Public Sub AddObject(name As String, obj As Object, Optional addMembers As Boolean = False) Implements IScriptControl.AddObject
            mObjects(name) = obj
            mAssembly = Nothing
        End Sub

        ''' <summary>Adds the code to the module; code that does not compile is not kept.</summary>
        Public Sub AddCode(code As String) Implements IScriptControl.AddCode
            mCode.Add(code)
            If Not Compile() Then mCode.Remove(code)
        End Sub

        ''' <summary>
        ''' Failures here, as in Compile, only fill Error, raise the Error event and return Nothing.
        ''' The real Script Control also raises the error to the caller as an exception.
        ''' </summary>
        Public Function Run(procedureName As String, ParamArray parameters As Object()) As Object Implements IScriptControl.Run
            If mAssembly Is Nothing AndAlso Not Compile() Then Return Nothing
            Dim scriptModule As Type = mAssembly.GetType(ModuleName)
            Dim method As MethodInfo = scriptModule.GetMethod(procedureName, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
            If method Is Nothing Then
                Fail(13, "Procedure not found: " & procedureName, "", 0, 0, "Script runtime error")
                Return Nothing
            End If
            For Each pair In mObjects
                scriptModule.GetField(pair.Key, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase).SetValue(Nothing, pair.Value)
            Next
            Try
                Return method.Invoke(Nothing, parameters)
            Catch ex As TargetInvocationException
                Fail(ex.InnerException.HResult And &HFFFF, ex.InnerException.Message, "", 0, 0, "Script runtime error")
                Return Nothing
            Catch ex As ArgumentException
                Fail(450, ex.Message, "", 0, 0, "Script runtime error")
                Return Nothing
            End Try
        End Function

        ''' <summary>Discards all code and objects.</summary>
        Public Sub Reset() Implements IScriptControl.Reset
            mCode.Clear()
            mObjects.Clear()
            mAssembly = Nothing
            mProcedures = New Procedures(New List(Of String))
        End Sub

        Private Function Compile() As Boolean
            Dim header As String = "Option Strict Off" & vbLf & "Option Explicit Off" & vbLf &
                "Imports Microsoft.VisualBasic" & vbLf & "Imports System" & vbLf &
                "Public Module " & ModuleName & vbLf &
                String.Concat(mObjects.Keys.Select(Function(k) "Public " & k & " As Object" & vbLf))
            Dim headerLines As Integer = header.Count(Function(c) c = vbLf(0))
            Dim userCode As String = String.Join(vbLf, mCode)
            Dim tree = VisualBasicSyntaxTree.ParseText(header & userCode & vbLf & "End Module" & vbLf)
            Dim references = {GetType(Object), GetType(Uri), GetType(Enumerable), GetType(Microsoft.VisualBasic.Constants)}.
                Select(Function(t) MetadataReference.CreateFromFile(t.Assembly.Location))
            Dim compilation = VisualBasicCompilation.Create("Script" & Guid.NewGuid().ToString("N"), {tree}, references,
                New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary))
            Using image As New MemoryStream()
                Dim result = compilation.Emit(image)
                Dim firstError = result.Diagnostics.FirstOrDefault(Function(d) d.Severity = DiagnosticSeverity.Error)
                If firstError IsNot Nothing Then
                    Dim position = firstError.Location.GetLineSpan().StartLinePosition
                    Dim lineIndex As Integer = position.Line - headerLines
                    Dim lines As String() = userCode.Split(vbLf(0))
                    Dim text As String = If(lineIndex >= 0 AndAlso lineIndex < lines.Length, lines(lineIndex), "")
                    ' Number is the digits of the Roslyn diagnostic id (BC30451 gives 30451), not
                    ' the VBScript error number the real control reports. Line counts from the
                    ' first line of the added code.
                    Fail(CInt(Val(firstError.Id.Substring(2))), firstError.GetMessage(), text, lineIndex + 1, position.Character, "Script compilation error")
                    Return False
                End If
                mAssembly = Assembly.Load(image.ToArray())
            End Using
            mProcedures = New Procedures(tree.GetRoot().DescendantNodes().OfType(Of MethodStatementSyntax)().
                Select(Function(m) m.Identifier.ValueText).ToList())
            Return True
        End Function

        Private Sub Fail(number As Integer, description As String, text As String, line As Integer, column As Integer, source As String)
            With [Error]
                .Number = number
                .Description = description
                .Text = text
                .Line = line
                .Column = column
                .Source = source
            End With
            RaiseEvent ErrorRaised()
        End Sub

    End Class

    Public Class ScriptError
        Public Property Number As Integer
        Public Property Description As String = ""
        Public Property Text As String = ""
        Public Property Line As Integer
        Public Property Column As Integer
        Public Property Source As String = ""

        Public Sub Clear()
            Number = 0 : Description = "" : Text = "" : Line = 0 : Column = 0 : Source = ""
        End Sub
    End Class

    ''' <summary>The procedures of the module, 1-based as in the Script Control.</summary>
    Public Class Procedures
        Private ReadOnly mNames As List(Of String)

        Friend Sub New(names As List(Of String))
            mNames = names
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mNames.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Procedure
            Get
                Return New Procedure(mNames(index - 1))
            End Get
        End Property
    End Class

    Public Class Procedure
        Public ReadOnly Property Name As String

        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
