Imports System.Xml

Public Class SavableTreeView
    Inherits System.Windows.Forms.TreeView

#Region " Constants "

    Const xNAME As String = "Name"
    Const xNODE As String = "Node"
    Const xTEXT As String = "Text"
    Const xCHECKED As String = "Checked"
    Const xISVISIBLE As String = "IsVisible"
    Const xIMAGEINDEX As String = "ImageIndex"
    Const xSELECTEDIMAGEINDEX As String = "SelectedImageIndex"
    Const xIMAGEKEY As String = "ImageKey"
    Const xSELECTEDIMAGEKEY As String = "SelectedImageKey"
    Const xTAG As String = "Tag"
    Const xTREEVIEW As String = "TreeView"
    ''' <summary>
    ''' This text is written as an XML comment and skipped on load.
    ''' </summary>
    Const xCOMMENT As String = "Contoso Tools www.contoso.example"

#End Region

#Region " Save Methods "

    Public Sub SaveTreeViewToXML(ByVal sFile As String)

        'Add Write to File declarations
        Dim oSetting As New XmlWriterSettings
        oSetting.Indent = True

        Using writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sFile, oSetting)

            'write xTREEVIEW root element
            With writer
                .WriteStartDocument(True)
                .WriteComment(xCOMMENT)
                .WriteStartElement(xTREEVIEW)

                'Get the Tag value of the root xTREEVIEW
                If Not Me.Tag Is Nothing Then
                    .WriteAttributeString(SavableTreeView.xTAG, Me.Tag.ToString)
                End If

                'Recursively add tree view nodes, including subnodes
                For Each treeNode As TreeNode In Me.Nodes
                    WriteNode(treeNode, writer)
                Next

                'Write end of the xTREEVIEW
                .WriteEndElement()

                'Flush remaining data, close writer
                .Flush()
                .Close()
            End With

        End Using

    End Sub

    ''' <summary>
    ''' Writes one Node element. All attributes must be written before the recursive child
    ''' calls, since the writer cannot add attributes after child content has begun.
    ''' </summary>
    Private Sub WriteNode(ByVal nd As TreeNode, ByVal xWriter As System.Xml.XmlWriter)

        Dim childNode As TreeNode
        With xWriter
            'Save nodes as XML
            .WriteStartElement(SavableTreeView.xNODE)
            .WriteAttributeString(SavableTreeView.xNAME, nd.Name)
            .WriteAttributeString(SavableTreeView.xTEXT, nd.Text)
            .WriteAttributeString(SavableTreeView.xCHECKED, nd.Checked.ToString)
            ' IsVisible is true only if the node was shown in the client area when saved. On
            ' load it becomes an EnsureVisible call, which expands the node's parents and
            ' scrolls to it.
            .WriteAttributeString(SavableTreeView.xISVISIBLE, nd.IsVisible.ToString)
            .WriteAttributeString(SavableTreeView.xIMAGEINDEX, nd.ImageIndex.ToString)
            .WriteAttributeString(SavableTreeView.xSELECTEDIMAGEINDEX, nd.SelectedImageIndex.ToString)

            ' Image keys are written only when set. The loader keeps the node's default key
            ' when the attribute is absent.
            If nd.ImageKey.Length > 0 Then
                .WriteAttributeString(SavableTreeView.xIMAGEKEY, nd.ImageKey)
            End If

            If nd.SelectedImageKey.Length > 0 Then
                .WriteAttributeString(SavableTreeView.xSELECTEDIMAGEKEY, nd.SelectedImageKey)
            End If

            'Get the Tag value of the treeNode
            If Not nd.Tag Is Nothing Then
                .WriteAttributeString(SavableTreeView.xTAG, nd.Tag.ToString)
            End If

            'Save subnodes as child nodes
            For Each childNode In nd.Nodes
                WriteNode(childNode, xWriter) 'This adds subsequent nodes, & handles any children
            Next

            .WriteEndElement()
        End With

    End Sub

#End Region

#Region " Load Methods "

    Public Sub LoadTreeViewFromXML(ByVal sFile As String)

        Dim xSetting As New XmlReaderSettings
        xSetting.ConformanceLevel = ConformanceLevel.Fragment
        xSetting.IgnoreWhitespace = True
        xSetting.IgnoreComments = True

        'Freeze display, necessary since the node structure could be complex!
        Me.BeginUpdate()
        Try
            Me.Nodes.Clear()

            'Add Reader declarations
            Using reader As Xml.XmlReader = System.Xml.XmlReader.Create(sFile, xSetting)
                With reader
                    Do While .Read()

                        ' Fragment conformance lets the reader scan for the TreeView element
                        ' without requiring a single document root.
                        If (.NodeType = System.Xml.XmlNodeType.Element) AndAlso (.Name = SavableTreeView.xTREEVIEW) Then

                            'Set this treeView Tag property
                            Me.Tag = .GetAttribute(SavableTreeView.xTAG)

                            'Begin to read the .xml file and add Parent nodes and all Child nodes
                            AddNodes(Nodes, reader)

                        End If

                    Loop
                End With

            End Using
        Finally
            Me.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Reads sibling Node elements into nds and returns at the first EndElement, which closes
    ''' the current level. A child level returns to its parent this way.
    ''' </summary>
    Private Shared Sub AddNodes(ByVal nds As TreeNodeCollection, ByVal xReader As Xml.XmlReader)

        Dim nd As TreeNode 'Child node
        With xReader

            'Top level parent nodes
            Do While .Read()

                If .NodeType = XmlNodeType.EndElement Then Return

                If (.NodeType = XmlNodeType.Element) AndAlso (.Name = SavableTreeView.xNODE) Then

                    nd = New TreeNode
                    ' The node is added to the collection before its data loads, so
                    ' EnsureVisible in LoadNodeData works on a node that is already in the
                    ' tree.
                    nds.Add(nd)

                    'Load the node name, text, checked, visible, tag
                    LoadNodeData(nd, xReader)

                    'Load the immediate child nodes
                    If Not .IsEmptyElement Then
                        ' A self-closing Node has no EndElement. Recursing on it would pull
                        ' the following siblings in as its children.
                        AddNodes(nd.Nodes, xReader) 'Return here when the child nodes end
                    End If
                End If
            Loop
        End With
    End Sub

    Private Shared Sub LoadNodeData(ByVal nd As TreeNode, ByVal xReader As Xml.XmlReader)

        Dim sImageKey As String
        Dim sSelectedImageKey As String

        With xReader

            nd.Name = .GetAttribute(SavableTreeView.xNAME)
            nd.Text = .GetAttribute(SavableTreeView.xTEXT)
            nd.Checked = CBool(.GetAttribute(SavableTreeView.xCHECKED))

            'This property makes treeNodes in a collapsed path visible.
            'If this node is visible, call the following method.
            If CBool(.GetAttribute(SavableTreeView.xISVISIBLE)) Then nd.EnsureVisible()

            ' The index attributes are required, because GetAttribute returns Nothing when one
            ' is absent and Parse then throws.
            nd.ImageIndex = Integer.Parse(.GetAttribute(SavableTreeView.xIMAGEINDEX), Globalization.NumberFormatInfo.InvariantInfo)
            nd.SelectedImageIndex = Integer.Parse(.GetAttribute(SavableTreeView.xSELECTEDIMAGEINDEX), Globalization.NumberFormatInfo.InvariantInfo)

            'ImageKey properties
            sSelectedImageKey = .GetAttribute(SavableTreeView.xSELECTEDIMAGEKEY)
            If Not sSelectedImageKey Is Nothing Then nd.SelectedImageKey = sSelectedImageKey

            sImageKey = .GetAttribute(SavableTreeView.xIMAGEKEY)
            ' Setting ImageKey resets the image index to -1, so a saved key takes precedence
            ' over the index set above.
            If Not sImageKey Is Nothing Then nd.ImageKey = sImageKey

            'Get the Tag property, store as string
            nd.Tag = .GetAttribute(SavableTreeView.xTAG)

        End With
    End Sub

#End Region

End Class
