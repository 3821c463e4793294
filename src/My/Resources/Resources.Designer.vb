Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PageWunder.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3dtext() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("3dtext", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alighnment() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("alighnment", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alignbottoms() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("alignbottoms", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alignleft() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("alignleft", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alignright() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("alignright", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aligntops() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("aligntops", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APM() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("APM", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property black1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("black1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property centering() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("centering", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("close", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close_hover() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("close_hover", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property coolertext() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("coolertext", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DocumentList() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("DocumentList", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DocumentList1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("DocumentList1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Down", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Down1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Down1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Draw() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Draw", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fontbackcolor() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("fontbackcolor", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FontBar() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("FontBar", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property for_sale_animated() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("for_sale_animated", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property for_sale_animated1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("for_sale_animated1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property layoutorder() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("layoutorder", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property left() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("left", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LineTool() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("LineTool", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MojoButton() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("MojoButton", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property New_Document_1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("New Document 1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewDocument() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("NewDocument", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nightday() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("nightday", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nightday1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("nightday1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nightday2() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("nightday2", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nightday3() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("nightday3", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Openfiles() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Openfiles", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property openscreen() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("openscreen", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OvalTool() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("OvalTool", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property picture_button_back() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("picture_button_back", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Print", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pwtitle() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("pwtitle", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rectangletool() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("rectangletool", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property revertimage() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("revertimage", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property right() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("right", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SameSize() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("SameSize", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Save", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property saveimage() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("saveimage", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property splash1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("splash1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property undomoves() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("undomoves", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Up() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("Up", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property white1() As System.Drawing.Bitmap
            Get
                Dim obj As System.Drawing.Bitmap = CType(ResourceManager.GetObject("white1", resourceCulture),System.Drawing.Bitmap)
                Return obj
            End Get
        End Property
    End Module
End Namespace
