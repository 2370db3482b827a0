#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System.ComponentModel

#End Region

''' <summary>
''' Split Button for the UndoRedoList
''' </summary>
Public Class MG_UndoRedoList
    Inherits ToolStripSplitButton

#Region " Declarations "

    Private components As IContainer
    Private mListBox As ListBox
    Private lastSelectedIndex As Integer = -1
    Private listDropDown As ToolStripDropDown

    ''' <summary>
    ''' Defines RangeClick Event
    ''' </summary>
    ''' <param name="lastSelectedIndex">Last Selected Index</param>
    Public Event ListRangeClicked(lastSelectedIndex As Integer)

#End Region

#Region " Propeties "

    ''' <summary>
    ''' Creates a new Instance and adds it to the given Container
    ''' </summary>
    ''' <param name="Container"></param>
    <DebuggerNonUserCode()>
    Public Sub New(Container As IContainer)
        ' Builds the list box and drop-down before joining the container.
        MyClass.New()
        Container.Add(Me)
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Frees all Resources
    ''' </summary>
    ''' <param name="disposing"></param>
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Initializes the Components
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New Container
    End Sub

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Creates a new Instance of the MG_UndoRedoList Class
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Starts at zero size and is sized by SetRange on each opening. MultiSimple lets
        ' MouseDown add items to SelectedItems from code.
        mListBox = New ListBox With {
            .IntegralHeight = False,
            .Width = 0,
            .Height = 0,
            .SelectionMode = SelectionMode.MultiSimple,
            .BorderStyle = BorderStyle.FixedSingle
        }

        AddHandler mListBox.MouseDown, AddressOf ListBox_MouseDown
        AddHandler mListBox.MouseLeave, AddressOf ListBox_MouseLeave

        listDropDown = New ToolStripDropDown

        DropDown = listDropDown
        DropDown.Padding = Padding.Empty

        ' Without this the tooltip would show Text instead of the latest action.
        Me.AutoToolTip = False

        Dim listHost As New ToolStripControlHost(mListBox) With {
            .AutoSize = False,
            .Margin = Padding.Empty
        }

        DropDownItems.Add(listHost)
        ' Stays disabled until AddItem gives it an entry.
        Enabled = False
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Removes the last Item
    ''' </summary>
    Public Sub RemoveLast()
        If mListBox.Items.Count = 0 Then
            Exit Sub
        End If

        mListBox.Items.RemoveAt(0)

        Enabled = (mListBox.Items.Count > 0)

        If Enabled Then
            ToolTipText = CStr(mListBox.Items(0))
        Else
            ToolTipText = ""
        End If

        ' Passes Nothing as the event argument, so any override must allow a null argument.
        OnMouseLeave(Nothing)
    End Sub

    ''' <summary>
    ''' Removes the Item at the given Index
    ''' </summary>
    ''' <param name="idx">Index for the removed Item</param>
    Public Sub RemoveItem(idx As Integer)
        If mListBox.Items.Count = 0 Then
            Exit Sub
        End If

        ' The count check only covers an empty list; an idx outside the list still throws.
        mListBox.Items.RemoveAt(idx)
        Enabled = (mListBox.Items.Count > 0)

        If Enabled Then
            ToolTipText = CStr(mListBox.Items(0))
        Else
            ToolTipText = ""
        End If
        OnMouseLeave(Nothing)

    End Sub

    ''' <summary>
    ''' Clears the List
    ''' </summary>
    Public Sub ClearList()
        mListBox.Items.Clear()
        Enabled = False
        ToolTipText = ""
    End Sub

    ''' <summary>
    ''' Adds an Item to the List
    ''' </summary>
    ''' <param name="sText">Item to add</param>
    Public Sub AddItem(sText As String)
        ' Index 0 is always the newest action, which RemoveLast, the tooltip and the range
        ' click all rely on.
        mListBox.Items.Insert(0, sText)
        Enabled = (mListBox.Items.Count > 0)
        ToolTipText = sText
    End Sub

    ''' <summary>
    ''' Sets the Range of the List
    ''' </summary>
    Private Sub SetRange()
        Dim maxWidth As Integer
        Dim totalHeight As Integer = 0
        Me.ToolTipText = ""
        Dim textSize As Size
        With mListBox
            If .Items.Count > 0 Then
                Dim i As Integer
                For i = .Items.Count - 1 To 0 Step -1
                    textSize = TextRenderer.MeasureText(.Items(i).ToString(), .Font)
                    maxWidth = Math.Max(textSize.Width, maxWidth)
                    totalHeight += textSize.Height
                Next
                Me.ToolTipText = mListBox.Items(0).ToString()
            End If
            ' Example: a widest item of 120 px gives 130; narrow lists stay at least 75 px
            ' wide.
            .Width = Math.Max(maxWidth + 10, 75)
            ' textSize holds the last item measured, index 0, or zero when the list is empty,
            ' and adds one row of slack. Example: three rows 15 px high give 45 + 15 = 60,
            ' capped at 300.
            .Height = Math.Min(totalHeight + textSize.Height, 300)
        End With
        ' The host takes the list's size; Mono's host does not follow its control.
        DropDownItems(0).Size = mListBox.Size
    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Hides the DropDown Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ListBox_MouseLeave(sender As Object, e As EventArgs)
        ' Reset here so a later click on no row does not report an index from an earlier
        ' drop-down.
        lastSelectedIndex = -1
        listDropDown.Hide()
    End Sub

    ''' <summary>
    ''' Gets the selected Items and sets the Range
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ListBox_MouseDown(sender As Object, e As MouseEventArgs)
        Dim indexSelected As Integer
        Dim i As Integer
        Dim clickedList As ListBox = CType(sender, ListBox)

        indexSelected = clickedList.IndexFromPoint(e.Location)

        clickedList.BeginUpdate()
        ' Selects from index 0, the newest, through the clicked row. If the click hits no row,
        ' IndexFromPoint gives -1, every item is selected and lastSelectedIndex keeps its
        ' previous value.
        For i = 0 To clickedList.Items.Count - 1
            clickedList.SelectedItems.Add(clickedList.Items(i))
            If i = indexSelected Then
                lastSelectedIndex = i
                Exit For
            End If
        Next

        ' Raised before SetRange and EndUpdate, so handlers that remove items are reflected
        ' when the list is re-measured below.
        RaiseEvent ListRangeClicked(lastSelectedIndex)

        SetRange()
        clickedList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sets the MaxSize and Focus for the List
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub UndoRedoList_DropDownOpened(sender As Object, e As EventArgs) Handles MyBase.DropDownOpened
        SetRange()
        mListBox.Focus()
    End Sub

#End Region

End Class
