Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RalvoTor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property datRegexNcWords() As String
            Get
                Return ResourceManager.GetString("datRegexNcWords", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgBackspace() As String
            Get
                Return ResourceManager.GetString("msgBackspace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCut() As String
            Get
                Return ResourceManager.GetString("msgCut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDelete() As String
            Get
                Return ResourceManager.GetString("msgDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDragCopy() As String
            Get
                Return ResourceManager.GetString("msgDragCopy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDragDrop() As String
            Get
                Return ResourceManager.GetString("msgDragDrop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDragMove() As String
            Get
                Return ResourceManager.GetString("msgDragMove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOperation() As String
            Get
                Return ResourceManager.GetString("msgOperation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgPaste() As String
            Get
                Return ResourceManager.GetString("msgPaste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgReplace() As String
            Get
                Return ResourceManager.GetString("msgReplace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgReturn() As String
            Get
                Return ResourceManager.GetString("msgReturn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgTyping() As String
            Get
                Return ResourceManager.GetString("msgTyping", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
