' Keeps the shared state, Win32 declarations and document routines of an editor that places custom
' controls on a SuperDocument page. SaveDocument walks the page and its SuperPanel children
' breadth-first and writes each control as a flat XML element under an APM root, naming its
' container in a Parent attribute. LoadDocument reads such a file back, rebuilds only elements
' whose Parent mentions SuperDocument, and lists each one in a list box and a z-order grid.
' LoadDocument and AddControl rebuild fonts through SetFont. SetDoc clones a page in memory,
' GetURL downloads text, and the registry helpers keep per-machine settings and the file
' association.
Imports System.IO
Imports System.Xml

Module Module1

    ''' <summary>
    ''' Carries the five font fields that are stored as separate XML attributes (Font, Font_Size,
    ''' Bold, Italic and Underline). LoadDocument and AddControl fill all five before each call to
    ''' SetFont, which turns them back into a single Font object, because a saved document keeps no
    ''' Font itself.
    ''' </summary>
    Public Structure FontAttributes

        Public Name As String
        ''' <summary>
        ''' Font_Size is written from Font.Size, a Single, and is kept as it was saved, 8.25 as 8.25.
        ''' </summary>
        Public Size As Single
        ''' <summary>
        ''' Bold, Italic and Underline are converted from the saved True or False text. Together
        ''' they pick one of the eight style combinations that SetFont can build. Strikeout has no
        ''' field here, so it is never restored.
        ''' </summary>
        Public Bold As Boolean
        Public Italic As Boolean
        Public Underline As Boolean
    End Structure
    ''' <summary>
    ''' Groups three rotation angles and a zoom level as one value. Members declared with Dim inside
    ''' a Structure are public, so other code can set these fields directly.
    ''' </summary>
    Public Structure PastTicks
        Dim Rotationx As Double
        Dim Rotationy As Double
        Dim Rotationz As Double
        Dim Zoom As Long
    End Structure

    Public RulerTop As Short
    Public RulerLeft As Short
    ''' <summary>
    ''' Fields declared without an As clause, such as this one, MyControl, ContainerObj, CopyControl
    ''' and ControlToCopy, are of type Object. Every member call made through them is bound late, at
    ''' run time.
    ''' </summary>
    Public PreviousFilesTabName
    Public AddaControl As Boolean
    Public OpenFilesList As ListThing
    Public ItemName As String
    Public MoveItem As Boolean
    Public MyControl
    Public PreviousControl As String
    Public Drag As Boolean
    Public OverContainer As Boolean
    ''' <summary>
    ''' Win32 sound call in winmm.dll. The alias picks the ANSI entry point, and a Declare without
    ''' Unicode or Auto marshals the file name as an ANSI string.
    ''' </summary>
    Public Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" ( _
    ByVal lpszFileName As String, ByVal uFlags As Long) As Long
    ''' <summary>
    ''' Array of open pages, declared without bounds. It is therefore Nothing until it is sized with
    ''' ReDim, and indexing it before that throws.
    ''' </summary>
    Public Docs() As SuperDocument
    Public DestroyMouseEvent As Boolean
    Public ContainerObj
    'Used Names
    '-------------------------------------------
    Public SuperLabelNameIncrement() As Integer
    ''' <summary>
    ''' These per-type counters, together with SuperLabelNameIncrement above, are indexed by
    ''' CurrentDoc. LoadDocument adds one to the matching counter for each control of that type it
    ''' rebuilds. Each array must already be sized to include the CurrentDoc index, or the load
    ''' stops at its outer Catch. Like Docs, the arrays start as Nothing.
    ''' </summary>
    Public SuperLineShapeNameIncrement() As Integer
    Public SuperCoolTextIncrement() As Integer
    Public SuperPanelNameIncrement() As Integer
    Public superPictureBoxIncrement() As Integer
    Public Super3dTextIncrement() As Integer

    ''' <summary>
    ''' The returned Short has its high bit set while the key is held down, so a caller can test for
    ''' a negative result.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" _
  (ByVal vKey As Integer) As Short

    ''' <summary>
    ''' GDI block copy between two device contexts. The last argument selects the raster operation,
    ''' as dwRop does for StretchBlt below.
    ''' </summary>
    Public Declare Function BitBlt Lib "gdi32.dll" (ByVal DestHdc As IntPtr, ByVal iX As Integer, _
        ByVal iY As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal pHdcSource As IntPtr, _
        ByVal iXSource As Integer, ByVal iYSource As Integer, ByVal dw As Integer) As Boolean
    ''' <summary>
    ''' Like BitBlt, but it scales the source rectangle to fit the destination size.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXOriginDest As Integer, _
        ByVal nYOriginDest As Integer, ByVal nWidthDest As Integer, ByVal nHeightDest As Integer, _
        ByVal hdcSrc As IntPtr, ByVal nXOriginSrc As Integer, ByVal nYOriginSrc As Integer, _
        ByVal nWidthSrc As Integer, ByVal nHeightSrc As Integer, ByVal dwRop As Integer) As Boolean
    ''' <summary>
    ''' Stops drawing in the given window until it is called again with IntPtr.Zero. Only one window
    ''' can be locked at a time.
    ''' </summary>
    Public Declare Function LockWindowUpdate Lib "User32.dll" (ByVal hWndLock As IntPtr) As Boolean
    ''' <summary>
    ''' Returns a device-context handle for the window, the kind that BitBlt and StretchBlt take as
    ''' their source or destination.
    ''' </summary>
    Public Declare Function GetDC Lib "user32.dll" (ByVal HWND As IntPtr) As IntPtr

    Public Const SRC As Integer = 13369376
    Public Const NotSRC As Integer = 3342344

    '===================================
    'variables for multipledocument interface
    Public CurrentDoc As Short
    ''' <summary>
    ''' CurrentDoc is the index LoadDocument uses for the per-type counters. Both page variables are
    ''' Short, so they cannot go past 32767 without overflowing.
    ''' </summary>
    Public TotalDocs As Short
    Public SelectedFilesTabName As String
    Public ControlDown As Boolean
    Public DrawRect As Boolean
    Public DrawLine As Boolean
    Public DrawType As String
    Public Rect As Rectangle
    Public CurrentColor As Color
    Public CopyControl
    Public PastePoint As Point
    Public ControlToCopy
    Public CancelAdd As Boolean
    Public TheContextMenu As ContextMenuStrip
    Public DrawState As Boolean
    Public MovingControls As Boolean
    Public Cursorx As Integer
    Public CursorY As Integer
    Public G As Graphics

    Public MainformFocused As Boolean = False
    ''' <summary>
    ''' These forms, panel and helper objects are created when the module's fields are first
    ''' initialised, on the first access to any module member. The same instances are then shared
    ''' for the rest of the run.
    ''' </summary>
    Public PreviewForm As New Preview1
    Public Offs As New OffScreenForm
    Public cancel As Boolean = True
    Public MainEditor As New Editor
    Public Text3dForm As New _3dText
    Public Text3dName As String = "None"
    Public EntryBoxVisible As Boolean = False
    ''' <summary>
    ''' ControlsToCopy and SelectedObjects are VB Collections, which index from 1, unlike the
    ''' zero-based arrays in this module.
    ''' </summary>
    Public ControlsToCopy As New Microsoft.VisualBasic.Collection
    Public UpdatingTransperancy As Boolean = False
    Public PlacementThing As New Panel
    Public PreL As New Preloaded
    Public SelectedObjects As New Microsoft.VisualBasic.Collection
    Public UpdateBlits As Boolean = False
    Public HoverColor As Color = Color.BlueViolet
    Public AlternateHoverColor As Color = Color.Yellow
    ''' <summary>
    ''' Declared with an upper bound of 0, so the array starts with exactly one element, which holds
    ''' Nothing.
    ''' </summary>
    Public UndoMoves(0) As String

    ''' <summary>
    ''' Downloads the text at m_url and returns it. Pageuri receives the address that finally
    ''' answered, and m_DLSize receives a character count in multiples of 256. Errors are swallowed,
    ''' so the caller gets whatever text was read before the failure, or Nothing.
    ''' </summary>
    Public Function GetURL(ByVal m_url As String, ByRef Pageuri As System.Uri, ByRef m_DLSize As Long) As String

        Dim objResponse As System.Net.WebResponse
        Dim objRequest As System.Net.WebRequest
        Dim objStream As System.IO.Stream
        Dim objReader As System.IO.StreamReader
        Dim strHTML As String
        Dim strRead As String
        Dim intRead As Integer
        Dim objEnc As System.Text.Encoding
        Dim intDLCount As Long

        Try
            ' WebRequest.Create chooses a protocol handler from the address scheme. An unsupported
            ' scheme, or a failed GetResponse, jumps to the empty Catch before any text is read.
            objRequest = System.Net.WebRequest.Create(m_url)
            objResponse = objRequest.GetResponse()
            Dim ResponseAddress As New Uri(m_url)
            ' ResponseUri is the address that actually served the reply, which differs from m_url
            ' after a redirect. It replaces the Uri built from m_url and is returned through
            ' Pageuri.
            ResponseAddress = objResponse.ResponseUri
            Pageuri = ResponseAddress
            objStream = objResponse.GetResponseStream
            ' The body is always decoded as UTF-8, whatever character set the server declares.
            objEnc = System.Text.Encoding.GetEncoding("utf-8")

            intDLCount = 0
            objReader = New System.IO.StreamReader(objStream, objEnc)
            ' d(256) has 257 slots, but each Read asks for at most 256 characters, so the last
            ' slot is never filled.
            Dim d(256) As Char
            intRead = objReader.Read(d, 0, 256)
            Do While intRead > 0
                ' DoEvents lets the window keep handling messages between chunks, so the UI
                ' repaints during a long download. It also means other event handlers can run
                ' before this function returns.
                Application.DoEvents()
                strRead = New String(d, 0, intRead)
                strHTML = strHTML & strRead
                intRead = objReader.Read(d, 0, 256)
                ' The count grows by a full 256 for each chunk, not by intRead. A 600-character
                ' body is read as 256, 256 and 88 characters and reports 768. The figure counts
                ' decoded characters, not bytes received.
                intDLCount = intDLCount + 256
            Loop
            m_DLSize = intDLCount
            objResponse.Close()
            objReader.Close()
        Catch ex As Exception
        Finally
            ' The Catch is empty. Pageuri and m_DLSize keep their old values if the failure
            ' happened before they were assigned.
            objRequest = Nothing
            objResponse = Nothing
        End Try

        ' strHTML starts as Nothing and only grows inside the loop, so the function returns
        ' Nothing when no characters were read.
        Return strHTML
    End Function
    ''' <summary>
    ''' Reads a named value from the application's key under HKEY_LOCAL_MACHINE. If the key is
    ''' absent, OpenSubKey gives Nothing and GetValue then throws; the empty Catch lets the function
    ''' end without a Return, so it yields Nothing. A missing value in an existing key also gives
    ''' Nothing.
    ''' </summary>
    Public Function GetSetting(ByVal SettingName As String) As String
        Try
            Dim SettingKey As Microsoft.Win32.RegistryKey
            ' Read setting 
            SettingKey = My.Computer.Registry.LocalMachine.OpenSubKey("software\Contoso Labs\Page Wunder")

            Return SettingKey.GetValue(SettingName)

        Catch
        End Try
    End Function
    ''' <summary>
    ''' CreateSubKey opens the key, or creates it, with write access, and the value is always stored
    ''' as a registry string. Writing under HKEY_LOCAL_MACHINE normally needs administrative rights.
    ''' Any failure is dropped silently, so callers cannot tell whether the value was saved.
    ''' </summary>
    Public Sub SetSetting(ByVal SettingName As String, ByVal SettingValue As String)

        Try
            Dim SettingKey As Microsoft.Win32.RegistryKey
            ' Open the app settings for read/write.
            SettingKey = My.Computer.Registry.LocalMachine.CreateSubKey("software\Contoso Labs\Page Wunder")
            SettingKey.SetValue(SettingName, SettingValue, Microsoft.Win32.RegistryValueKind.String)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' First-run setup. It links the .APM extension to a program identifier whose open command
    ''' starts this executable with the chosen file. It then stores today's date through SetSetting,
    ''' after VB's implicit conversion to text in the current culture's format, and finally shows
    ''' the theme dialog. The registry Try has an empty Catch, so the date write and the dialog
    ''' still happen when the association cannot be written.
    ''' </summary>
    Public Sub RunOnce()
        Try
            ' The default value of the .APM key names the program identifier. The shell then reads
            ' that identifier's shell\open\command key to decide what to launch for the file.
            Dim FileTypeKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(".APM")
            FileTypeKey.SetValue("", "Page Wunder", Microsoft.Win32.RegistryValueKind.String)
            Dim registry2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Page Wunder\shell\open\command")
            ' The shell replaces %l with the opened file's long path. The quotes keep each path
            ' containing spaces, the program's and the file's, as one argument.
            registry2.SetValue("", """" & Application.ExecutablePath & """ ""%l"" ", Microsoft.Win32.RegistryValueKind.String)
        Catch
        End Try
        'need to set the time of install for future use.
        SetSetting("InstDate", Date.Today)
        ' ShowDialog blocks until the theme dialog closes, so RunOnce returns only after the user
        ' has dismissed it.
        Dim di As New SelectTheme
        di.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a new SuperDocument with the source page's size, background, colour and line-shape
    ''' collection, then recreates child controls by their Type. Only SuperLabel, SuperArtText,
    ''' SuperPictureBox and Super3dText are rebuilt; any other Type, SuperPanel included, is left
    ''' out of the copy. Controls are added in the source's Controls order. SetDoc has no Try, so
    ''' any failure reaches the caller.
    ''' </summary>
    Public Function SetDoc(ByVal Document As SuperDocument) As SuperDocument
        '===============================================================================
        '
        'Creates a new document and copies all controls to a new instance of superdocument
        '
        '================================================================================
        Dim MyDocument As New SuperDocument
        MyDocument.Width = Document.Width
        MyDocument.Height = Document.Height
        MyDocument.BackgroundImage = Document.BackgroundImage
        MyDocument.BackgroundImageLayout = Document.BackgroundImageLayout
        MyDocument.BackColor = Document.BackColor
        MyDocument.LineShapeCollection = Document.LineShapeCollection
        Dim item
        Dim MyControl
        ' MyControl is late bound. A child without a Name or Type member throws
        ' MissingMemberException on the first lookup it fails.
        For Each MyControl In Document.Controls
            ' The container named ShapeContainer777 is matched by exact name. This test runs
            ' before the Type lookup, so that container never reaches it.
            If MyControl.name <> "ShapeContainer777" Then
                Select Case MyControl.Type
                    Case "SuperLabel"
                        item = New SuperLabel
                        With item
                            .Name = MyControl.name
                            .Left = MyControl.left
                            ' OriginalLeft1 and OriginalTop1 are read back from item after Left
                            ' and Top are assigned, so they record the copied position. Moving
                            ' them above those assignments would store the new control's starting
                            ' position instead.
                            .OriginalLeft1 = item.Left
                            .Top = MyControl.Top
                            .OriginalTop1 = item.Top
                            .Width = MyControl.Width
                            .Height = MyControl.Height
                            .BackColor = MyControl.BackColor
                            .ForeColor = MyControl.ForeColor
                            .Text = MyControl.text
                            .Font = MyControl.font
                            .TextAlign = MyControl.TextAlign
                            .Zorder = MyControl.zOrder
                            .DrawBorder = MyControl.DrawBorder
                            .DrawBorderDouble = MyControl.DrawBorderDouble
                            .BorderWidth = MyControl.BorderWidth
                            .BorderDashStyle = MyControl.BorderDashStyle
                            .BorderColor = MyControl.BorderColor
                        End With
                        MyDocument.Controls.Add(item)
                    Case "SuperArtText"
                        item = New SuperArtText
                        With item
                            .Name = MyControl.name
                            .Left = MyControl.left
                            .Top = MyControl.Top
                            .Width = MyControl.Width
                            .Height = MyControl.Height
                            .BackColor = MyControl.Backcolor
                            .ForeColor = MyControl.ForeColor
                            ' SuperArtText keeps its string in ArtText rather than Text. This is
                            ' the property SaveDocument writes under the Text attribute.
                            .ArtText = MyControl.arttext
                            .Font = MyControl.Font
                            .TextAlign = MyControl.TextAlign
                            .AntiAliasing = MyControl.AntiAliasing
                            .Rotation = MyControl.Rotation
                            .Opacity = MyControl.Opacity
                            .FillTexture = MyControl.FillTexture
                            .FillTextureFile = MyControl.FillTextureFile
                            .StretchTexture = MyControl.StretchTexture
                            .Outline = MyControl.Outline
                            .OutlineSize = MyControl.OutlineSize
                            .OutlineColor = MyControl.OutlineColor
                            .OutLineTexture = MyControl.OutlineTexture
                            .OutlineTextureFile = MyControl.OutlineTextureFile
                            .OutlineTextureStretch = MyControl.OutlineTextureStretch
                            .Shadow = MyControl.shadow
                            .ShadowOrientation1 = MyControl.ShadowOrientation1
                            .shadowdistance = MyControl.shadowdistance
                            .Zorder = MyControl.zOrder
                            .OriginalLeft1 = item.Left
                            .OriginalTop1 = item.Top
                            .DrawBorder = MyControl.DrawBorder
                            .DrawBorderDouble = MyControl.DrawBorderDouble
                            .BorderWidth = MyControl.BorderWidth
                            .BorderDashStyle = MyControl.BorderDashStyle
                            .BorderColor = MyControl.BorderColor
                        End With
                        MyDocument.Controls.Add(item)
                    Case "SuperPictureBox"
                        item = New SuperPictureBox
                        With item
                            .Name = MyControl.name
                            .Left = MyControl.left
                            .Top = MyControl.Top
                            .Width = MyControl.Width
                            .Height = MyControl.Height
                            .BackColor = MyControl.BackColor
                            .Image = MyControl.Image
                            .ImageFileName = MyControl.ImageFileName
                            .SizeMode = MyControl.sizemode
                            .Zorder = MyControl.zOrder
                            .OriginalLeft1 = item.Left
                            .OriginalTop1 = item.Top
                            .DrawBorder = MyControl.DrawBorder
                            .DrawBorderDouble = MyControl.DrawBorderDouble
                            .BorderWidth = MyControl.BorderWidth
                            .BorderDashStyle = MyControl.BorderDashStyle
                            .BorderColor = MyControl.BorderColor
                            ' For this type and for Super3dText, Controls.Add sits inside the With
                            ' block. It runs after every property has been set, so the effect is
                            ' the same as adding after End With.
                            MyDocument.Controls.Add(item)
                        End With
                    Case "Super3dText"
                        ' Only the picture-style properties of Super3dText are copied: the
                        ' rendered Image, size, position and borders. Its text, rotation, lighting
                        ' and texture, which SaveDocument writes for this type, are not set on the
                        ' copy.
                        item = New Super3dText
                        item = New Super3dText
                        With item
                            .Name = MyControl.name
                            .Left = MyControl.left
                            .Top = MyControl.Top
                            .Width = MyControl.Width
                            .Height = MyControl.Height
                            .BackColor = MyControl.BackColor
                            .Image = MyControl.Image
                            .ImageFileName = MyControl.ImageFileName
                            .SizeMode = MyControl.sizemode
                            .Zorder = MyControl.zOrder
                            .OriginalLeft1 = item.Left
                            .OriginalTop1 = item.Top
                            .DrawBorder = MyControl.DrawBorder
                            .DrawBorderDouble = MyControl.DrawBorderDouble
                            .BorderWidth = MyControl.BorderWidth
                            .BorderDashStyle = MyControl.BorderDashStyle
                            .BorderColor = MyControl.BorderColor
                            MyDocument.Controls.Add(item)
                        End With
                End Select
            End If
        Next
        Return MyDocument
    End Function
    Public Sub SetControl()

    End Sub
    ''' <summary>
    ''' Writes the page to FileName as XML. The root is APM, followed by one Document element with
    ''' the page attributes, then one sibling element for each saved control and each line shape.
    ''' Nesting survives only through each control's Parent attribute. Values become attribute text
    ''' through VB's implicit conversions: colours as ToArgb integers, flags as True or False, enums
    ''' through their String conversion. Images are stored as Base64 PNG, except the 3D-text
    ''' texture, which is stored as BMP.
    ''' </summary>
    Public Sub SaveDocument(ByVal Document As SuperDocument, ByVal FileName As String)
        Dim ControlCollection As New Microsoft.VisualBasic.Collection
        Dim ControlObj
        Dim MyControl
        '===Start com classes=============================================================
        'creating the xml file first
        Dim MyXml As New XmlDocument
        'Create root
        MyXml.LoadXml("<APM></APM>")
        'now add the elements
        Dim container As XmlElement = MyXml.DocumentElement
        Dim attrib As XmlAttribute
        ' The page is the first container to scan. SuperPanels found later are appended to this
        ' same collection, which makes the Do loop below a breadth-first walk over nested panels.
        ControlCollection.Add(Document)
        'add the document element
        Dim element1 As XmlElement = MyXml.CreateElement("Document")
        'Add the appropriate attributes
        attrib = MyXml.CreateAttribute("Setup")
        attrib.InnerText = Document.SetupType
        element1.Attributes.Append(attrib)
        attrib = MyXml.CreateAttribute("Height")
        attrib.InnerText = Document.Height
        element1.Attributes.Append(attrib)
        attrib = MyXml.CreateAttribute("Width")
        attrib.InnerText = Document.Width
        element1.Attributes.Append(attrib)
        ' If the page has no background image, or the save fails, the stream stays empty and Image
        ' holds the encoding of zero bytes. LoadDocument's Try around Image.FromStream then leaves
        ' the background unchanged.
        Dim ImageStream As New MemoryStream()
        Try
            Document.BackgroundImage.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Png)

        Catch
        End Try
        attrib = MyXml.CreateAttribute("Image")
        attrib.InnerText = Convert.ToBase64String(ImageStream.ToArray)
        element1.Attributes.Append(attrib)
        attrib = MyXml.CreateAttribute("ImageMode")
        attrib.InnerText = Document.BackgroundImageLayout
        element1.Attributes.Append(attrib)
        attrib = MyXml.CreateAttribute("BackColor")
        ' ToArgb packs alpha, red, green and blue into one signed Integer, so opaque white is
        ' written as -1. LoadDocument passes the text back through ColorTranslator.FromHtml.
        attrib.InnerText = Document.BackColor.ToArgb
        element1.Attributes.Append(attrib)
        attrib = MyXml.CreateAttribute("DocTag")
        attrib.InnerText = Document.DocTag
        element1.Attributes.Append(attrib)
        'Now add this data to the document root
        container.AppendChild(element1)

        ' Microsoft.VisualBasic.Collection indexes from 1, hence these bounds. The upper bound is
        ' read on every pass, so that the panels added below are visited for their children too.
        Dim i As Short = 1
        Do While i <= ControlCollection.Count
            ControlObj = ControlCollection(i)
            ' Both loop counters are Short. Each container can have at most 32767 children, and
            ' the walk at most 32767 containers, before the arithmetic overflows and throws.
            For c As Short = 0 To ControlObj.controls.count - 1
                MyControl = ControlObj.controls(c)
                ' Every child goes through this Try. A child without a Type member, such as an
                ' ordinary WinForms control, throws in the late-bound test and is skipped by the
                ' empty Catch. The same happens to any control whose attributes fail partway
                ' through: its partly built element is not appended.
                Try
                    ' A panel is queued so its own children are scanned, and it is also written as
                    ' an element. Its Image attribute holds only ImageFileName, a path, not
                    ' picture data as for the page and picture boxes.
                    If MyControl.type = "SuperPanel" Then
                        ControlCollection.Add(MyControl)
                        element1 = MyXml.CreateElement("SuperPanel")
                        'Add the appropriate attributes
                        attrib = MyXml.CreateAttribute("Name")
                        attrib.InnerText = MyControl.Name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Zorder")
                        attrib.InnerText = MyControl.zorder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Parent")
                        ' Parent records the container's Name. LoadDocument later rebuilds only
                        ' the elements whose Parent contains SuperDocument.
                        attrib.InnerText = MyControl.parent.name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Left")
                        attrib.InnerText = MyControl.left
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Top")
                        attrib.InnerText = MyControl.top
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Width")
                        attrib.InnerText = MyControl.Width
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Height")
                        attrib.InnerText = MyControl.Height
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BackColor")
                        attrib.InnerText = MyControl.backcolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Image")
                        attrib.InnerText = MyControl.ImageFileName
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ImageMode")
                        attrib.InnerText = MyControl.BackgroundImageLayout
                        element1.Attributes.Append(attrib)
                    End If
                    ' Each If tests a different Type value, so at most one of them builds the
                    ' element for a given control, even though they are not chained with ElseIf.
                    If MyControl.type = "SuperLabel" Then
                        element1 = MyXml.CreateElement("SuperLabel")
                        attrib = MyXml.CreateAttribute("Name")
                        attrib.InnerText = MyControl.Name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Zorder")
                        attrib.InnerText = MyControl.zorder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Parent")
                        attrib.InnerText = MyControl.parent.name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Left")
                        attrib.InnerText = MyControl.left
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Top")
                        attrib.InnerText = MyControl.top
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Width")
                        attrib.InnerText = MyControl.Width
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Height")
                        attrib.InnerText = MyControl.Height
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BackColor")
                        attrib.InnerText = MyControl.backcolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ForeColor")
                        attrib.InnerText = MyControl.Forecolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Text")
                        attrib.InnerText = MyControl.Text
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Border")
                        attrib.InnerText = MyControl.drawborder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderWidth")
                        attrib.InnerText = MyControl.borderwidth
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("DoubleBorder")
                        attrib.InnerText = MyControl.drawborderdouble
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderColor")
                        attrib.InnerText = MyControl.bordercolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderDashStyle")
                        attrib.InnerText = MyControl.borderdashstyle
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Font")
                        attrib.InnerText = MyControl.Font.Name
                        element1.Attributes.Append(attrib)
                        ' The font is split into name, size and three style flags so SetFont can
                        ' rebuild it on load. Size goes through VB's String conversion in the
                        ' current culture.
                        attrib = MyXml.CreateAttribute("Font_Size")
                        attrib.InnerText = MyControl.Font.Size
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Bold")
                        attrib.InnerText = MyControl.Font.Bold
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Italic")
                        attrib.InnerText = MyControl.Font.Italic
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Underline")
                        attrib.InnerText = MyControl.Font.Underline
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Text_Alignment")
                        attrib.InnerText = MyControl.TextAlign
                        element1.Attributes.Append(attrib)
                    End If
                    ' Art text stores its ArtText under the attribute name Text. Its fill texture
                    ' is kept twice: as a path in Fill_Texture, and as PNG data in Texture when
                    ' FillTexture can be saved. The outline texture is kept only as a path in
                    ' Outline_Texture.
                    If MyControl.type = "SuperArtText" Then
                        element1 = MyXml.CreateElement("SuperArtText")
                        attrib = MyXml.CreateAttribute("Name")
                        attrib.InnerText = MyControl.Name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Border")
                        attrib.InnerText = MyControl.drawborder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderWidth")
                        attrib.InnerText = MyControl.borderwidth
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("DoubleBorder")
                        attrib.InnerText = MyControl.drawborderdouble
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderColor")
                        attrib.InnerText = MyControl.bordercolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderDashStyle")
                        attrib.InnerText = MyControl.borderdashstyle
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Zorder")
                        attrib.InnerText = MyControl.zorder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Parent")
                        attrib.InnerText = MyControl.parent.name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Left")
                        attrib.InnerText = MyControl.Left
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Top")
                        attrib.InnerText = MyControl.Top
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Width")
                        attrib.InnerText = MyControl.Width
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Height")
                        attrib.InnerText = MyControl.Height
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Backcolor")
                        attrib.InnerText = MyControl.BackColor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ForeColor")
                        attrib.InnerText = MyControl.forecolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Text")
                        attrib.InnerText = MyControl.arttext
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Anti-Aliasing")
                        attrib.InnerText = MyControl.AntiAliasing
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Font")
                        attrib.InnerText = MyControl.Font.Name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Font_Size")
                        attrib.InnerText = MyControl.Font.Size
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Bold")
                        attrib.InnerText = MyControl.Font.Bold
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Italic")
                        attrib.InnerText = MyControl.Font.Italic
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Underline")
                        attrib.InnerText = MyControl.Font.Underline
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Text_Alignment")
                        attrib.InnerText = MyControl.TextAlign
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Rotation")
                        attrib.InnerText = MyControl.Rotation
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Fill_Color_Opacity")
                        attrib.InnerText = MyControl.opacity
                        element1.Attributes.Append(attrib)
                        ' The nested Try lets an art-text control without a fill texture still be
                        ' saved. In that case the Texture attribute is absent, and LoadDocument's
                        ' own Try around that attribute handles it.
                        Try
                            Dim strm As New MemoryStream
                            MyControl.filltexture.save(strm, System.Drawing.Imaging.ImageFormat.Png)

                            attrib = MyXml.CreateAttribute("Texture")
                            attrib.InnerText = Convert.ToBase64String(strm.ToArray)
                            element1.Attributes.Append(attrib)
                        Catch
                        End Try
                        attrib = MyXml.CreateAttribute("Fill_Texture")
                        attrib.InnerText = MyControl.Filltexturefile
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Fill_Texture_Mode")
                        attrib.InnerText = MyControl.StretchTexture
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Outline")
                        attrib.InnerText = MyControl.Outline
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Outline_Size")
                        attrib.InnerText = MyControl.OutlineSize
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Outline_Color")
                        attrib.InnerText = MyControl.OutlineColor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Outline_Texture")
                        attrib.InnerText = MyControl.OutlineTextureFile
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Outline_Texture_Mode")
                        attrib.InnerText = MyControl.OutlineTextureStretch

                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Shadow")
                        attrib.InnerText = MyControl.Shadow
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ShadowDistance")
                        attrib.InnerText = MyControl.ShadowDistance
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ShadowOrientation1")
                        attrib.InnerText = MyControl.ShadowOrientation1
                        element1.Attributes.Append(attrib)
                    End If
                    ' Picture boxes keep their current Width and Height plus OWidth and OHeight,
                    ' taken from origWidth and origHeight. The picture is embedded as PNG data
                    ' rather than stored as a path.
                    If MyControl.type = "SuperPictureBox" Then
                        element1 = MyXml.CreateElement("SuperPictureBox")
                        attrib = MyXml.CreateAttribute("Name")
                        attrib.InnerText = MyControl.Name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Zorder")
                        attrib.InnerText = MyControl.zorder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Parent")
                        attrib.InnerText = MyControl.parent.name
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Left")
                        attrib.InnerText = MyControl.left
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Top")
                        attrib.InnerText = MyControl.top
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Width")
                        attrib.InnerText = MyControl.Width
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Height")
                        attrib.InnerText = MyControl.Height
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("OWidth")
                        attrib.InnerText = MyControl.origWidth

                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("OHeight")
                        attrib.InnerText = MyControl.origHeight

                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BackColor")
                        attrib.InnerText = MyControl.backcolor.toargb

                        element1.Attributes.Append(attrib)
                        Dim byt As New MemoryStream

                        ' This save has no inner Try. A picture box whose Image cannot be saved,
                        ' for example because it is Nothing, throws into the per-control Catch and
                        ' gets no element at all.
                        MyControl.image.save(byt, System.Drawing.Imaging.ImageFormat.Png)
                        attrib = MyXml.CreateAttribute("Image")
                        attrib.InnerText = Convert.ToBase64String(byt.ToArray)
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("ImageMode")
                        attrib.InnerText = MyControl.SizeMode
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("Border")

                        attrib.InnerText = MyControl.drawborder
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderWidth")
                        attrib.InnerText = MyControl.borderwidth
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("DoubleBorder")
                        attrib.InnerText = MyControl.drawborderdouble
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderColor")
                        attrib.InnerText = MyControl.bordercolor.toargb
                        element1.Attributes.Append(attrib)
                        attrib = MyXml.CreateAttribute("BorderDashStyle")
                        attrib.InnerText = MyControl.borderdashstyle
                        element1.Attributes.Append(attrib)
                    End If
                    ' 3D text is saved with its text, colours, extrusion, rotation, zoom,
                    ' lighting, texture and font fields, plus the rendered Image as PNG.
                    ' LoadDocument can then restore the picture straight from the file.
                    If MyControl.type = "Super3dText" Then
                        element1 = MyXml.CreateElement("Super3dText")
                        With MyControl
                            attrib = MyXml.CreateAttribute("Name")
                            attrib.InnerText = .name
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Border")
                            attrib.InnerText = MyControl.drawborder
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("BorderWidth")
                            attrib.InnerText = MyControl.borderwidth
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("DoubleBorder")
                            attrib.InnerText = MyControl.drawborderdouble
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("BorderColor")
                            attrib.InnerText = MyControl.bordercolor.toargb
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("BorderDashStyle")
                            attrib.InnerText = MyControl.borderdashstyle
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("BackColor")
                            attrib.InnerText = .BackColor.toargb
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("FontColor")
                            attrib.InnerText = .FontColor.toargb
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Extrusion")
                            attrib.InnerText = .extrusion
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Text")
                            attrib.InnerText = .theText
                            element1.Attributes.Append(attrib)
                            Dim byt As New MemoryStream

                            MyControl.image.save(byt, System.Drawing.Imaging.ImageFormat.Png)
                            attrib = MyXml.CreateAttribute("Image")
                            attrib.InnerText = Convert.ToBase64String(byt.ToArray)
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Left")
                            attrib.InnerText = MyControl.left
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Top")
                            attrib.InnerText = MyControl.top
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Width")
                            attrib.InnerText = MyControl.Width
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Height")
                            attrib.InnerText = MyControl.Height
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("OWidth")
                            attrib.InnerText = MyControl.origWidth

                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("OHeight")
                            attrib.InnerText = MyControl.origHeight

                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("RotX")
                            attrib.InnerText = MyControl.RotX
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("RotY")
                            attrib.InnerText = MyControl.RotY
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("RotZ")
                            attrib.InnerText = MyControl.RotZ
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Zoom")
                            attrib.InnerText = MyControl.Zoom
                            element1.Attributes.Append(attrib)

                            attrib = MyXml.CreateAttribute("LightType")
                            attrib.InnerText = MyControl.LightingType
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("LightY")
                            attrib.InnerText = MyControl.LightY
                            element1.Attributes.Append(attrib)

                            attrib = MyXml.CreateAttribute("LightX")
                            attrib.InnerText = MyControl.LightX
                            element1.Attributes.Append(attrib)

                            attrib = MyXml.CreateAttribute("LightZ")
                            attrib.InnerText = MyControl.Lightz
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("TextureOn")
                            attrib.InnerText = MyControl.textureOn
                            element1.Attributes.Append(attrib)
                            Try
                                Dim strm As New MemoryStream
                                ' This texture is written as BMP, unlike the other embedded
                                ' images. Image.FromStream works out the format from the data, so
                                ' the loader needs no special case for it.
                                MyControl.texture.save(strm, System.Drawing.Imaging.ImageFormat.Bmp)
                                attrib = MyXml.CreateAttribute("Texture")
                                attrib.InnerText = Convert.ToBase64String(strm.ToArray)
                                element1.Attributes.Append(attrib)
                            Catch
                            End Try
                            ' Font data for 3D text comes from FontName, FontBold and FontItalic
                            ' rather than a Font object, so no size or underline flag is stored
                            ' for this type.
                            attrib = MyXml.CreateAttribute("Font")
                            attrib.InnerText = MyControl.FontName
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Bold")
                            attrib.InnerText = MyControl.FontBold
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Italic")
                            attrib.InnerText = MyControl.FontItalic
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Centered")
                            attrib.InnerText = MyControl.Centered
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("RightJustified")
                            attrib.InnerText = MyControl.RightJust
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Zorder")
                            attrib.InnerText = MyControl.zorder
                            element1.Attributes.Append(attrib)
                            attrib = MyXml.CreateAttribute("Parent")
                            attrib.InnerText = MyControl.parent.name
                            element1.Attributes.Append(attrib)
                        End With
                    End If
                    'Now add this data to the document root
                    container.AppendChild(element1)

                Catch
                End Try
            Next
            i += 1S
        Loop
        ' Line shapes live in the page's LineShapeCollection rather than in Controls, so they are
        ' written in a separate pass after all containers. Their Parent is always the literal
        ' SuperDocument, which passes LoadDocument's Parent test. The endpoints are stored as x1,
        ' y1, x2 and y2 and are rebuilt as two Points.
        For Each ShapeObj As SuperLineShape In Document.LineShapeCollection
            element1 = MyXml.CreateElement("SuperLineShape")
            attrib = MyXml.CreateAttribute("Name")
            attrib.InnerText = ShapeObj.Name
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("Parent")
            attrib.InnerText = "SuperDocument"
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("x1")
            attrib.InnerText = ShapeObj.X1
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("y1")
            attrib.InnerText = ShapeObj.Y1
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("x2")
            attrib.InnerText = ShapeObj.X2
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("y2")
            attrib.InnerText = ShapeObj.Y2
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("Color")
            attrib.InnerText = ShapeObj.BorderColor.ToArgb
            element1.Attributes.Append(attrib)
            attrib = MyXml.CreateAttribute("LineWidth")
            attrib.InnerText = ShapeObj.BorderWidth
            element1.Attributes.Append(attrib)

            'Now add this data to the document root
            container.AppendChild(element1)
        Next
        ' Nothing is written to disk until this call. An exception raised outside the per-control
        ' Try leaves SaveDocument before it gets here, and the file at FileName is then not
        ' touched. Save replaces any existing file at that path.
        MyXml.Save(FileName)
        '================================End com classes====================================
    End Sub
    ''' <summary>
    ''' Rebuilds a page from a file written by SaveDocument. It first clears the z-order grid and
    ''' the name list, then visits the root's children in file order. The Document element sets the
    ''' page's image, layout, colour, tag, size and setup type. Other elements that pass the Parent
    ''' test become controls, each listed by name, given a grid row and TheContextMenu. Controls
    ''' already on Document are not removed.
    ''' </summary>
    Public Sub LoadDocument(ByVal Document As SuperDocument, ByVal FileName As String, ByRef ControlsList As ListBox, ByRef ZorderMachine As DataGridView)
        Try
            Dim ControlCollection As New Microsoft.VisualBasic.Collection
            Dim MyDocument As New XmlDocument
            Dim Theroot As XmlElement
            Dim FoundControl As XmlElement
            ZorderMachine.Rows.Clear()
            ' With no resolver set, Load does not fetch DTDs or other external resources named in
            ' the file. SaveDocument's output needs none of them.
            MyDocument.XmlResolver = Nothing
            MyDocument.Load(FileName)
            Theroot = MyDocument.DocumentElement
            ControlsList.Items.Clear()
            ' Each child is assigned to an XmlElement, so the root is expected to hold only
            ' elements, as SaveDocument writes it. The Short index caps the count at 32767
            ' children.
            For i As Short = 0 To Theroot.ChildNodes.Count - 1
                FoundControl = Theroot.ChildNodes(i)
                If FoundControl.Name = "Document" Then
                    With FoundControl
                        Try
                            ' A missing or unreadable background leaves the current
                            ' BackgroundImage in place. The empty Catch covers both bad Base64
                            ' text and data that Image.FromStream rejects.
                            Dim strm As New IO.MemoryStream(Convert.FromBase64String(FoundControl.Attributes("Image").Value))
                            Document.BackgroundImage = Drawing.Image.FromStream(strm)

                        Catch
                        End Try

                        Document.BackgroundImageLayout = FoundControl.Attributes("ImageMode").Value
                        Document.BackColor = ColorTranslator.FromHtml(FoundControl.Attributes("BackColor").Value)
                        Document.DocTag = FoundControl.Attributes("DocTag").Value

                        ' Height and Width text is converted to Integer implicitly. Non-numeric
                        ' text, like any missing attribute in this branch, throws and ends the
                        ' load at the outer Catch.
                        Document.Height = FoundControl.Attributes("Height").Value
                        Document.Width = FoundControl.Attributes("Width").Value
                        Document.SetupType = FoundControl.Attributes("Setup").Value
                    End With
                Else
                    ' Contains is a case-sensitive substring test. Children saved from inside a
                    ' panel carry the panel's name and are skipped. A SuperPanel element that
                    ' passes is listed by name but matches no Case, so no control is made for it.
                    ' An element with no Parent attribute makes .Value throw and stops the whole
                    ' load.
                    If FoundControl.Attributes("Parent").Value.Contains("SuperDocument") Then
                        ControlsList.Items.Add(FoundControl.Attributes("Name").Value)
                        Dim item
                        ' attrib is reused from one element to the next. Each Case that uses it
                        ' sets all five fields before calling SetFont, so no values carry over
                        ' from an earlier control.
                        Dim attrib As FontAttributes
                        Select Case FoundControl.Name
                            Case "SuperLabel"
                                item = New SuperLabel
                                With item
                                    .Name = FoundControl.Attributes("Name").Value
                                    .Left = FoundControl.Attributes("Left").Value
                                    .Top = FoundControl.Attributes("Top").Value
                                    .Width = FoundControl.Attributes("Width").Value
                                    .Height = FoundControl.Attributes("Height").Value
                                    .BackColor = ColorTranslator.FromHtml(FoundControl.Attributes("BackColor").Value)
                                    .ForeColor = ColorTranslator.FromHtml(FoundControl.Attributes("ForeColor").Value)
                                    .bordercolor = ColorTranslator.FromHtml(FoundControl.Attributes("BorderColor").Value)
                                    .drawborder = FoundControl.Attributes("Border").Value
                                    .drawborderdouble = FoundControl.Attributes("DoubleBorder").Value
                                    .borderwidth = FoundControl.Attributes("BorderWidth").Value
                                    .borderdashstyle = FoundControl.Attributes("BorderDashStyle").Value
                                    .Text = FoundControl.Attributes("Text").Value
                                    ' originalleft1 and originaltop1 are read after Left and Top
                                    ' are set from the file, so they hold the loaded position.
                                    .originalleft1 = item.left()
                                    .originaltop1 = item.top

                                    ' The five font attributes are gathered first and passed to
                                    ' SetFont in one call, because a Font cannot be changed after
                                    ' it is created.
                                    attrib.Size = FoundControl.Attributes("Font_Size").Value
                                    attrib.Bold = FoundControl.Attributes("Bold").Value
                                    attrib.Italic = FoundControl.Attributes("Italic").Value
                                    attrib.Underline = FoundControl.Attributes("Underline").Value
                                    attrib.Name = FoundControl.Attributes("Font").Value
                                    .Font = SetFont(attrib)

                                    .TextAlign = FoundControl.Attributes("Text_Alignment").Value
                                    .Zorder = FoundControl.Attributes("Zorder").value

                                    'Here we are going to add each control to a datagridview
                                    Dim row As New DataGridViewRow
                                    ' Each row gets one cell per column: the control's name first,
                                    ' then its Zorder, which was read just above.
                                    Dim cell As New DataGridViewTextBoxCell
                                    cell.Value = item.name
                                    row.Cells.Add(cell)
                                    cell = New DataGridViewTextBoxCell
                                    cell.value = item.zorder
                                    row.Cells.Add(cell)
                                    ZorderMachine.Rows.Add(row)

                                    ' TheContextMenu is read at this moment, so each control keeps
                                    ' whatever menu that field holds when LoadDocument runs.
                                    item.itscontextmenu = TheContextMenu
                                    ' The counter for the current page rises by one for each label
                                    ' loaded, whatever the label is called. A file with three
                                    ' labels raises it by three.
                                    SuperLabelNameIncrement(CurrentDoc) = SuperLabelNameIncrement(CurrentDoc) + 1

                                    Document.Controls.Add(item)
                                End With
                            Case "SuperArtText"
                                item = New SuperArtText
                                With item
                                    .Name = FoundControl.Attributes("Name").Value
                                    .Left = FoundControl.Attributes("Left").Value
                                    .Top = FoundControl.Attributes("Top").Value
                                    .Width = FoundControl.Attributes("Width").Value
                                    .Height = FoundControl.Attributes("Height").Value
                                    .BackColor = ColorTranslator.FromHtml(FoundControl.Attributes("Backcolor").Value)
                                    .ForeColor = ColorTranslator.FromHtml(FoundControl.Attributes("ForeColor").Value)
                                    .ArtText = FoundControl.Attributes("Text").Value
                                    .bordercolor = ColorTranslator.FromHtml(FoundControl.Attributes("BorderColor").Value)
                                    .drawborder = FoundControl.Attributes("Border").Value
                                    .drawborderdouble = FoundControl.Attributes("DoubleBorder").Value
                                    .borderwidth = FoundControl.Attributes("BorderWidth").Value
                                    .borderdashstyle = FoundControl.Attributes("BorderDashStyle").Value
                                    attrib.Size = FoundControl.Attributes("Font_Size").Value
                                    attrib.Bold = FoundControl.Attributes("Bold").Value
                                    attrib.Italic = FoundControl.Attributes("Italic").Value
                                    attrib.Underline = FoundControl.Attributes("Underline").Value
                                    attrib.Name = FoundControl.Attributes("Font").Value
                                    .Font = SetFont(attrib)
                                    .originalleft1 = item.left()
                                    .originaltop1 = item.top
                                    .TextAlign = FoundControl.Attributes("Text_Alignment").Value
                                    .AntiAliasing = FoundControl.Attributes("Anti-Aliasing").Value
                                    .Rotation = FoundControl.Attributes("Rotation").Value
                                    .Opacity = FoundControl.Attributes("Fill_Color_Opacity").Value
                                    Try
                                        ' The embedded Texture PNG is tried first. For an art text
                                        ' saved without one, the attribute is missing, .Value
                                        ' throws, and the empty Catch leaves FillTexture unset.
                                        Dim strm As New IO.MemoryStream(Convert.FromBase64String(FoundControl.Attributes("Texture").Value))
                                        .Filltexture = Drawing.Image.FromStream(strm)
                                    Catch

                                    End Try

                                    .FillTextureFile = FoundControl.Attributes("Fill_Texture").Value
                                    .StretchTexture = FoundControl.Attributes("Fill_Texture_Mode").Value
                                    .Outline = FoundControl.Attributes("Outline").Value
                                    .OutlineSize = FoundControl.Attributes("Outline_Size").Value
                                    .OutlineColor = ColorTranslator.FromHtml(FoundControl.Attributes("Outline_Color").Value)
                                    Try
                                        ' The outline texture is reloaded from its saved path on
                                        ' disk. If that file has gone, FromFile throws and the
                                        ' texture stays unset, while OutlineTextureFile below
                                        ' still records the path.
                                        .OutLineTexture = Drawing.Image.FromFile(FoundControl.Attributes("Outline_Texture").Value)
                                    Catch
                                    End Try
                                    .OutlineTextureFile = FoundControl.Attributes("Outline_Texture").Value
                                    .OutlineTextureStretch = FoundControl.Attributes("Outline_Texture_Mode").Value
                                    .Shadow = FoundControl.Attributes("Shadow").Value
                                    .ShadowDistance = FoundControl.Attributes("ShadowDistance").Value
                                    .ShadowOrientation1 = FoundControl.Attributes("ShadowOrientation1").Value
                                    .Zorder = FoundControl.Attributes("Zorder").value

                                    'Here we are going to add each control to a datagridview
                                    Dim row As New DataGridViewRow
                                    Dim cell As New DataGridViewTextBoxCell
                                    cell.Value = item.name
                                    row.Cells.Add(cell)
                                    cell = New DataGridViewTextBoxCell
                                    cell.value = item.zorder
                                    row.Cells.Add(cell)
                                    ZorderMachine.Rows.Add(row)

                                    SuperCoolTextIncrement(CurrentDoc) = SuperCoolTextIncrement(CurrentDoc) + 1
                                    item.itscontextmenu = TheContextMenu
                                    Document.Controls.Add(item)
                                End With
                            Case "SuperPictureBox"
                                item = New SuperPictureBox
                                With item
                                    .Name = FoundControl.Attributes("Name").Value
                                    .Left = FoundControl.Attributes("Left").Value
                                    .Top = FoundControl.Attributes("Top").Value
                                    .Origwidth = FoundControl.Attributes("OWidth").Value
                                    .origHeight = FoundControl.Attributes("OHeight").Value
                                    .Width = FoundControl.Attributes("Width").Value
                                    .Height = FoundControl.Attributes("Height").Value
                                    .BackColor = ColorTranslator.FromHtml(FoundControl.Attributes("BackColor").Value)
                                    .originalleft1 = item.left()
                                    .originaltop1 = item.top

                                    .bordercolor = ColorTranslator.FromHtml(FoundControl.Attributes("BorderColor").Value)
                                    .drawborder = FoundControl.Attributes("Border").Value
                                    .drawborderdouble = FoundControl.Attributes("DoubleBorder").Value
                                    .borderwidth = FoundControl.Attributes("BorderWidth").Value
                                    .borderdashstyle = FoundControl.Attributes("BorderDashStyle").Value
                                    ' The picture-box Image is decoded with no Try of its own.
                                    ' Missing or bad Image data ends the whole load at the outer
                                    ' Catch.
                                    .Image = Drawing.Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(FoundControl.Attributes("Image").Value)))
                                    .SizeMode = FoundControl.Attributes("ImageMode").Value
                                    .Zorder = FoundControl.Attributes("Zorder").value

                                    'Here we are going to add each control to a datagridview
                                    Dim row As New DataGridViewRow
                                    Dim cell As New DataGridViewTextBoxCell
                                    cell.Value = item.name
                                    row.Cells.Add(cell)
                                    cell = New DataGridViewTextBoxCell
                                    cell.value = item.zorder
                                    row.Cells.Add(cell)
                                    ZorderMachine.Rows.Add(row)

                                    item.itscontextmenu = TheContextMenu
                                    superPictureBoxIncrement(CurrentDoc) = superPictureBoxIncrement(CurrentDoc) + 1
                                    Document.Controls.Add(item)
                                End With
                            Case "Super3dText"
                                item = New Super3dText
                                With item
                                    .Name = FoundControl.Attributes("Name").Value
                                    .Left = FoundControl.Attributes("Left").Value
                                    .Top = FoundControl.Attributes("Top").Value
                                    .Width = FoundControl.Attributes("Width").Value
                                    .Height = FoundControl.Attributes("Height").Value
                                    .Origwidth = FoundControl.Attributes("OWidth").Value
                                    .origHeight = FoundControl.Attributes("OHeight").Value

                                    .bordercolor = ColorTranslator.FromHtml(FoundControl.Attributes("BorderColor").Value)
                                    .drawborder = FoundControl.Attributes("Border").Value
                                    .drawborderdouble = FoundControl.Attributes("DoubleBorder").Value
                                    .borderwidth = FoundControl.Attributes("BorderWidth").Value
                                    .borderdashstyle = FoundControl.Attributes("BorderDashStyle").Value
                                    .originalleft1 = item.left()
                                    .originaltop1 = item.top

                                    ' SizeMode and BackColor are fixed here rather than read from
                                    ' the file: the image is stretched and the background is
                                    ' transparent. The BackColor saved for 3D text is ignored.
                                    .SizeMode = PictureBoxSizeMode.StretchImage
                                    .BackColor = Color.Transparent
                                    .FontColor = ColorTranslator.FromHtml(FoundControl.Attributes("FontColor").Value)
                                    .Extrusion = FoundControl.Attributes("Extrusion").Value
                                    .theText = FoundControl.Attributes("Text").Value
                                    ' New Bitmap draws the decoded picture into a fresh bitmap, so
                                    ' the control's Image does not depend on the MemoryStream it
                                    ' came from.
                                    Dim TheImage As New Bitmap(Drawing.Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(FoundControl.Attributes("Image").Value))))
                                    .Image = TheImage


                                    .FontBold = FoundControl.Attributes("Bold").Value
                                    .FontItalic = FoundControl.Attributes("Italic").Value
                                    .FontName = FoundControl.Attributes("Font").Value
                                    .rotX = FoundControl.Attributes("RotX").Value
                                    .roty = FoundControl.Attributes("RotY").Value
                                    .rotz = FoundControl.Attributes("RotZ").Value
                                    .Lightx = FoundControl.Attributes("LightX").Value
                                    .Lighty = FoundControl.Attributes("LightY").Value
                                    .Lightz = FoundControl.Attributes("LightZ").Value
                                    .LightingType = FoundControl.Attributes("LightType").Value
                                    .textureon = FoundControl.Attributes("TextureOn").Value
                                    .Zoom = FoundControl.Attributes("Zoom").Value
                                    .Centered = FoundControl.Attributes("Centered").Value
                                    .RightJust = FoundControl.Attributes("RightJustified").Value
                                    Try
                                        ' The texture was saved as BMP, and FromStream recognises
                                        ' that from the data. A missing Texture attribute is
                                        ' absorbed by the empty Catch.
                                        .Texture = Drawing.Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(FoundControl.Attributes("Texture").Value)))
                                    Catch
                                    End Try

                                    .Zorder = FoundControl.Attributes("Zorder").value

                                    'Here we are going to add each control to a datagridview
                                    Dim row As New DataGridViewRow
                                    Dim cell As New DataGridViewTextBoxCell
                                    cell.Value = item.name
                                    row.Cells.Add(cell)
                                    cell = New DataGridViewTextBoxCell
                                    cell.value = item.zorder
                                    row.Cells.Add(cell)
                                    ZorderMachine.Rows.Add(row)

                                    item.itscontextmenu = TheContextMenu
                                    Super3dTextIncrement(CurrentDoc) = Super3dTextIncrement(CurrentDoc) + 1
                                    Document.Controls.Add(item)
                                End With
                            ' Line shapes are not added to Document.Controls. They take
                            ' Document.MyShapeContainer as their parent and join
                            ' LineShapeCollection, the same collection SaveDocument iterates, so a
                            ' loaded line is written again on the next save.
                            Case "SuperLineShape"
                                item = New SuperLineShape
                                With item
                                    .Name = FoundControl.Attributes("Name").Value
                                    .startpoint = New Point(FoundControl.Attributes("x1").Value, FoundControl.Attributes("y1").Value)
                                    .endpoint = New Point(FoundControl.Attributes("x2").Value, FoundControl.Attributes("y2").Value)
                                    .BorderWidth = FoundControl.Attributes("LineWidth").Value

                                    .BorderColor = ColorTranslator.FromHtml(FoundControl.Attributes("Color").Value)
                                    .parent = Document.MyShapeContainer
                                    .visible = True
                                    .show()
                                    .itscontextmenu = TheContextMenu
                                    SuperLineShapeNameIncrement(CurrentDoc) = SuperLineShapeNameIncrement(CurrentDoc) + 1
                                    Document.LineShapeCollection.Add(item)
                                End With
                        End Select
                    End If
                End If


            Next

        Catch
            ' Reached from any failure outside the inner Try blocks. Controls, list entries and
            ' grid rows added before the failure remain, so the page can end up partly loaded.
            MsgBox("Unable To Load Document", MsgBoxStyle.Critical, "Load Error")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a regular font from Name and Size first, then replaces it with one that carries the
    ''' style chosen by the three flags. FontStyle values are separate bits (Bold 1, Italic 2,
    ''' Underline 4), so adding them equals a bitwise Or: bold with underline gives 5, and all three
    ''' give 7. Exactly one If matches in each branch. A Size of zero or less makes the first
    ''' constructor throw.
    ''' </summary>
    Public Function SetFont(ByVal FontAtt As FontAttributes) As Font
        '=============================================================================
        'Creates and returns a font based on the names in their class
        '=============================================================================
        Dim MyFont As New Font(FontAtt.Name, FontAtt.Size)
        If FontAtt.Bold = True Then
            If FontAtt.Italic = False And FontAtt.Underline = False Then MyFont = New Font(MyFont, FontStyle.Bold)
            If FontAtt.Italic = True And FontAtt.Underline = False Then MyFont = New Font(MyFont, FontStyle.Italic + FontStyle.Bold)
            If FontAtt.Italic = False And FontAtt.Underline = True Then MyFont = New Font(MyFont, FontStyle.Underline + FontStyle.Bold)
            If FontAtt.Italic = True And FontAtt.Underline = True Then MyFont = New Font(MyFont, FontStyle.Underline + FontStyle.Bold + FontStyle.Italic)
        Else
            MyFont = New Font(MyFont, FontStyle.Regular)
            If FontAtt.Italic = False And FontAtt.Underline = False Then MyFont = New Font(MyFont, FontStyle.Regular)
            If FontAtt.Italic = True And FontAtt.Underline = False Then MyFont = New Font(MyFont, FontStyle.Italic)
            If FontAtt.Italic = False And FontAtt.Underline = True Then MyFont = New Font(MyFont, FontStyle.Underline)
            If FontAtt.Italic = True And FontAtt.Underline = True Then MyFont = New Font(MyFont, FontStyle.Underline + FontStyle.Italic)
        End If
        Return MyFont
    End Function
    ''' <summary>
    ''' Builds a single control from a set of XML attributes and returns it as Object, without
    ''' adding it to any container, setting Zorder or attaching a menu. It handles SuperPanel,
    ''' SuperLabel, SuperArtText and SuperPictureBox; any other TheType returns Nothing. Colours are
    ''' read with ColorTranslator.FromWin32, and images are loaded from file paths. There is no Try,
    ''' so a missing attribute or unreadable file throws to the caller.
    ''' </summary>
    Public Function AddControl(ByVal TheType As String, ByRef Settings As XmlAttributeCollection)
        Dim myControl
        Dim theAttributes As XmlAttributeCollection
        theAttributes = Settings
        Dim Attrib As Module1.FontAttributes
        Select Case TheType
            Case "SuperPanel"
                myControl = New SuperPanel
                With myControl
                    ' The panel's Image attribute is treated as a file path, which matches what
                    ' SaveDocument writes for panels.
                    .Name = theAttributes.Item("Name").InnerText
                    .Left = theAttributes.Item("Left").InnerText
                    .Top = theAttributes.Item("Top").InnerText
                    .width = theAttributes.Item("Width").InnerText
                    .height = theAttributes.Item("Height").InnerText
                    .BackColor = ColorTranslator.FromWin32(theAttributes.Item("BackColor").InnerText)
                    .BackGroundImage = Drawing.Image.FromFile(theAttributes.Item("Image").InnerText)
                    .ImageFileName = theAttributes.Item("Image").InnerText
                    .BackgroundImageLayout = theAttributes.Item("ImageMode").InnerText
                End With
            Case "SuperLabel"
                myControl = New SuperLabel
                With myControl
                    ' This line reads Value where the others read InnerText. For an XmlAttribute,
                    ' both return the attribute's text.
                    .name = theAttributes.Item("Name").Value
                    .left = theAttributes.Item("Left").InnerText
                    .Top = theAttributes.Item("Top").InnerText
                    .Width = theAttributes.Item("Width").InnerText
                    .Height = theAttributes.Item("Height").InnerText
                    .BackColor = ColorTranslator.FromWin32(theAttributes.Item("BackColor").InnerText)
                    .ForeColor = ColorTranslator.FromWin32(theAttributes.Item("ForeColor").InnerText)
                    .Text = theAttributes.Item("Text").InnerText
                    Attrib.Size = theAttributes.Item("Font_Size").InnerText
                    Attrib.Bold = theAttributes.Item("Bold").InnerText
                    Attrib.Italic = theAttributes.Item("Italic").InnerText
                    Attrib.Underline = theAttributes.Item("Underline").InnerText
                    Attrib.Name = theAttributes.Item("Font").InnerText
                    .Font = SetFont(Attrib)
                    .textalign = theAttributes.Item("Text_Alignment").InnerText
                End With
            Case "SuperArtText"
                myControl = New SuperArtText
                With myControl
                    .name = theAttributes.Item("Name").InnerText
                    .left = theAttributes.Item("Left").InnerText
                    .Top = theAttributes.Item("Top").InnerText
                    .Width = theAttributes.Item("Width").InnerText
                    .Height = theAttributes.Item("Height").InnerText
                    .BackColor = ColorTranslator.FromWin32(theAttributes.Item("BackColor").InnerText)
                    .ForeColor = ColorTranslator.FromWin32(theAttributes.Item("ForeColor").InnerText)
                    ' The art-text string is assigned to .Text here, whereas SetDoc and
                    ' LoadDocument put it into ArtText.
                    .Text = theAttributes.Item("Text").InnerText
                    Attrib.Size = theAttributes.Item("Font_Size").InnerText
                    Attrib.Bold = theAttributes.Item("Bold").InnerText
                    Attrib.Italic = theAttributes.Item("Italic").InnerText
                    Attrib.Underline = theAttributes.Item("Underline").InnerText
                    Attrib.Name = theAttributes.Item("Font").InnerText
                    .Font = SetFont(Attrib)
                    .textalign = theAttributes.Item("Text_Alignment").InnerText
                    .AntiAliasing = theAttributes.Item("Anti-Aliasing").InnerText
                    .Rotation = theAttributes.Item("Rotation").InnerText
                    .opacity = theAttributes.Item("Fill_Color_Opacity").InnerText
                    ' FromFile runs before the path is stored. An unreadable fill or outline
                    ' texture file throws out of AddControl, and no control is returned.
                    .FillTexture = Drawing.Image.FromFile(theAttributes.Item("Fill_Texture").InnerText)
                    .Filltexturefile = theAttributes.Item("Fill_Texture").InnerText
                    .StretchTexture = theAttributes.Item("Fill_Texture_Mode").InnerText
                    .Outline = theAttributes.Item("Outline").InnerText
                    .OutlineSize = theAttributes.Item("Outline_Size").InnerText
                    .OutlineColor = ColorTranslator.FromWin32(theAttributes.Item("Outline_Color").InnerText)
                    .OutlineTexture = Drawing.Image.FromFile(theAttributes.Item("Outline_Texture").InnerText)
                    .OutlineTextureFile = theAttributes.Item("Outline_Texture").InnerText
                    .OutlineTextureStretch = theAttributes.Item("Outline_Texture_Mode").InnerText
                End With
            Case "SuperPictureBox"
                myControl = New SuperPictureBox
                With myControl
                    .Name = theAttributes.Item("Name").InnerText
                    .Left = theAttributes.Item("Left").InnerText
                    .Top = theAttributes.Item("Top").InnerText
                    .width = theAttributes.Item("Width").InnerText
                    .height = theAttributes.Item("Height").InnerText
                    .BackColor = ColorTranslator.FromWin32(theAttributes.Item("BackColor").InnerText)
                    ' The picture goes into BackGroundImage, with its layout taken from ImageMode,
                    ' the same way as for panels.
                    .BackGroundImage = Drawing.Image.FromFile(theAttributes.Item("Image").InnerText)
                    .ImageFileName = theAttributes.Item("Image").InnerText
                    .BackgroundImageLayout = theAttributes.Item("ImageMode").InnerText
                End With
        End Select
        Return myControl
    End Function
End Module
