' Compile-time stand-in for Mono's /usr/lib/mono/4.5/Mono.WebBrowser.dll (same name, version and
' public key, so mono-webkit binds to the GAC's real one at run time), declared from its metadata.
' One difference: CreateNewWindowEventHandler returns Boolean in the real assembly, and Visual
' Basic cannot declare an event (needed to implement IWebBrowser) whose delegate returns a value.
' Only the interfaces mono-webkit implements are complete; other types are names only.
Imports System
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebBrowser
    Public Class AlertEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub AlertEventHandler(sender As Object, e As AlertEventArgs)
    Public Class ContextMenuEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub ContextMenuEventHandler(sender As Object, e As ContextMenuEventArgs)
    Public Class CreateNewWindowEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub CreateNewWindowEventHandler(sender As Object, e As CreateNewWindowEventArgs)
    Public Enum FocusOption As Integer : None = 0 : FocusFirstElement = 1 : FocusLastElement = 2 : End Enum
    Public Class LoadCommitedEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub LoadCommitedEventHandler(sender As Object, e As LoadCommitedEventArgs)
    Public Class LoadFinishedEventArgs : Inherits EventArgs
        ''' <summary>
        ''' The uri argument is dropped in this stub, unlike Mono.WebBrowser, whose constructor
        ''' stores it and exposes it through the Uri property of the event arguments.
        ''' </summary>
        Public Sub New(uri As String)
        End Sub
    End Class
    Public Delegate Sub LoadFinishedEventHandler(sender As Object, e As LoadFinishedEventArgs)
    Public Class LoadStartedEventArgs : Inherits ComponentModel.CancelEventArgs
        ''' <summary>
        ''' Both arguments are dropped in this stub, unlike Mono.WebBrowser, where the constructor
        ''' keeps them for the Uri and FrameName properties that LoadStarted handlers read.
        ''' </summary>
        Public Sub New(uri As String, frameName As String)
        End Sub
    End Class
    Public Delegate Sub LoadStartedEventHandler(sender As Object, e As LoadStartedEventArgs)
    Public Class NavigationRequestedEventArgs : Inherits ComponentModel.CancelEventArgs : End Class
    Public Delegate Sub NavigationRequestedEventHandler(sender As Object, e As NavigationRequestedEventArgs)
    Public Class ProgressChangedEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub ProgressChangedEventHandler(sender As Object, e As ProgressChangedEventArgs)
    Public Enum ReloadOption As UInteger : None = 0 : Proxy = 1 : Full = 2 : End Enum
    Public Class SecurityChangedEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub SecurityChangedEventHandler(sender As Object, e As SecurityChangedEventArgs)
    Public Class StatusChangedEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub StatusChangedEventHandler(sender As Object, e As StatusChangedEventArgs)
    Public Interface IWebBrowser
        Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
        Sub Shutdown()
        Sub FocusIn(focus As FocusOption)
        Sub FocusOut()
        Sub Activate()
        Sub Deactivate()
        Sub Resize(width As Integer, height As Integer)
        Sub Render(data As Byte())
        Sub Render(html As String)
        Sub Render(html As String, uri As String, contentType As String)
        Sub ExecuteScript(script As String)
        Event KeyDown As NodeEventHandler
        Event KeyPress As NodeEventHandler
        Event KeyUp As NodeEventHandler
        Event MouseClick As NodeEventHandler
        Event MouseDoubleClick As NodeEventHandler
        Event MouseDown As NodeEventHandler
        Event MouseEnter As NodeEventHandler
        Event MouseLeave As NodeEventHandler
        Event MouseMove As NodeEventHandler
        Event MouseUp As NodeEventHandler
        Event Focus As EventHandler
        Event CreateNewWindow As CreateNewWindowEventHandler
        Event Alert As AlertEventHandler
        Event LoadStarted As LoadStartedEventHandler
        Event LoadCommited As LoadCommitedEventHandler
        Event ProgressChanged As ProgressChangedEventHandler
        Event LoadFinished As LoadFinishedEventHandler
        Event StatusChanged As StatusChangedEventHandler
        Event SecurityChanged As SecurityChangedEventHandler
        Event ContextMenuShown As ContextMenuEventHandler
        Event NavigationRequested As NavigationRequestedEventHandler
        ReadOnly Property Initialized As Boolean
        ReadOnly Property Window As IWindow
        ReadOnly Property Document As IDocument
        Property Offline As Boolean
        ReadOnly Property Navigation As INavigation
    End Interface
End Namespace
Namespace Mono.WebBrowser.DOM
    Public Enum LoadFlags As UInteger : None = 0 : AsMetaRefresh = 16 : AsLinkClick = 32 : BypassHistory = 64 : ReplaceHistory = 128 : BypassLocalCache = 256 : BypassProxy = 512 : CharsetChange = 1024 : End Enum
    Public Class NodeEventArgs : Inherits EventArgs : End Class
    Public Delegate Sub NodeEventHandler(sender As Object, e As NodeEventArgs)
    Public Enum NodeType As Integer : Element = 1 : Attribute = 2 : Text = 3 : CDataSection = 4 : EntityReference = 5 : Entity = 6 : ProcessingInstruction = 7 : Comment = 8 : Document = 9 : DocumentType = 10 : DocumentFragment = 11 : Notation = 12 : End Enum
    Public Interface IAttribute
    End Interface
    Public Interface IAttributeCollection
    End Interface
    Public Interface IDocument : Inherits INode
        Function CreateAttribute(name As String) As IAttribute
        Function CreateElement(tagName As String) As IElement
        Function GetElementById(id As String) As IElement
        Function GetElement(x As Integer, y As Integer) As IElement
        Function GetElementsByTagName(id As String) As IElementCollection
        Sub Write(text As String)
        Function InvokeScript(script As String) As String
        Shadows Function GetHashCode() As Integer
        Event LoadStopped As EventHandler
        ReadOnly Property Active As IElement
        Property ActiveLinkColor As String
        ReadOnly Property Anchors As IElementCollection
        ReadOnly Property Applets As IElementCollection
        Property Background As String
        Property BackColor As String
        ReadOnly Property Body As IElement
        Property Charset As String
        Property Cookie As String
        ReadOnly Property DocumentElement As IElement
        ReadOnly Property DocType As IDocumentType
        ReadOnly Property Domain As String
        Property ForeColor As String
        ReadOnly Property Forms As IElementCollection
        ReadOnly Property Images As IElementCollection
        ReadOnly Property Implementation As IDOMImplementation
        Property LinkColor As String
        ReadOnly Property Links As IElementCollection
        ReadOnly Property Stylesheets As IStylesheetList
        Property Title As String
        ReadOnly Property Url As String
        Property VisitedLinkColor As String
        ReadOnly Property Window As IWindow
    End Interface
    Public Interface IDocumentType : Inherits INode
        ReadOnly Property Name As String
        ReadOnly Property Entities As INamedNodeMap
        ReadOnly Property Notations As INamedNodeMap
        ReadOnly Property PublicId As String
        ReadOnly Property SystemId As String
        ReadOnly Property InternalSubset As String
    End Interface
    Public Interface IDOMImplementation
    End Interface
    Public Interface IElement : Inherits INode
        Shadows Function AppendChild(child As IElement) As IElement
        Sub Blur()
        Sub Focus()
        Function HasAttribute(name As String) As Boolean
        Function GetAttribute(name As String) As String
        Function GetElementsByTagName(id As String) As IElementCollection
        Shadows Function GetHashCode() As Integer
        Sub ScrollIntoView(alignWithTop As Boolean)
        Sub SetAttribute(name As String, value As String)
        ReadOnly Property All As IElementCollection
        ReadOnly Property Children As IElementCollection
        ReadOnly Property ClientWidth As Integer
        ReadOnly Property ClientHeight As Integer
        ReadOnly Property ScrollHeight As Integer
        ReadOnly Property ScrollWidth As Integer
        Property ScrollLeft As Integer
        Property ScrollTop As Integer
        ReadOnly Property OffsetHeight As Integer
        ReadOnly Property OffsetWidth As Integer
        ReadOnly Property OffsetLeft As Integer
        ReadOnly Property OffsetTop As Integer
        ReadOnly Property OffsetParent As IElement
        Property InnerText As String
        Property InnerHTML As String
        Property OuterText As String
        Property OuterHTML As String
        Property Style As String
        Property TabIndex As Integer
        ReadOnly Property TagName As String
        Property Disabled As Boolean
        ReadOnly Property ContentStream As IO.Stream
    End Interface
    Public Interface IElementCollection : Inherits INodeList
        Shadows Function GetHashCode() As Integer
        Shadows Property [Item](index As Integer) As IElement
    End Interface
    Public Interface INamedNodeMap
    End Interface
    Public Interface INavigation
        Function Back() As Boolean
        Function Forward() As Boolean
        Sub Home()
        Sub Reload()
        Sub Reload([option] As ReloadOption)
        Sub [Stop]()
        Sub Go(index As Integer)
        Sub Go(index As Integer, relative As Boolean)
        Sub Go(url As String)
        Sub Go(url As String, flags As LoadFlags)
        ReadOnly Property CanGoBack As Boolean
        ReadOnly Property CanGoForward As Boolean
        ReadOnly Property HistoryCount As Integer
    End Interface
    Public Interface INode
        Function InsertBefore(newChild As INode, refChild As INode) As INode
        Function ReplaceChild(newChild As INode, oldChild As INode) As INode
        Function RemoveChild(child As INode) As INode
        Function AppendChild(child As INode) As INode
        Sub FireEvent(eventName As String)
        Shadows Function GetHashCode() As Integer
        Shadows Function Equals(obj As Object) As Boolean
        Sub AttachEventHandler(eventName As String, handler As EventHandler)
        Sub DetachEventHandler(eventName As String, handler As EventHandler)
        Sub AttachEventHandler(eventName As String, handler As [Delegate])
        Sub DetachEventHandler(eventName As String, handler As [Delegate])
        Event Click As NodeEventHandler
        Event DoubleClick As NodeEventHandler
        Event KeyDown As NodeEventHandler
        Event KeyPress As NodeEventHandler
        Event KeyUp As NodeEventHandler
        Event MouseDown As NodeEventHandler
        Event MouseEnter As NodeEventHandler
        Event MouseLeave As NodeEventHandler
        Event MouseMove As NodeEventHandler
        Event MouseOver As NodeEventHandler
        Event MouseUp As NodeEventHandler
        Event OnFocus As NodeEventHandler
        Event OnBlur As NodeEventHandler
        ReadOnly Property Attributes As IAttributeCollection
        ReadOnly Property ChildNodes As INodeList
        ReadOnly Property FirstChild As INode
        ReadOnly Property LastChild As INode
        ReadOnly Property LocalName As String
        ReadOnly Property [Next] As INode
        ReadOnly Property Owner As IDocument
        ReadOnly Property Parent As INode
        ReadOnly Property Previous As INode
        ReadOnly Property [Type] As NodeType
        Property Value As String
        ReadOnly Property AccessibleObject As IntPtr
    End Interface
    Public Interface INodeList : Inherits Collections.IList
        Shadows Function GetHashCode() As Integer
        Shadows Property [Item](index As Integer) As INode
    End Interface
    Public Interface IStylesheetList
    End Interface
    Public Interface IWindow
    End Interface
End Namespace
