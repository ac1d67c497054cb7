Imports System.Runtime.InteropServices.ComTypes
Imports Jvrvw82Lib

''' <summary>
''' Exercises the library's event provider through the Points class below, so handler wiring can be
''' checked without the viewer itself.
''' </summary>
Public Class ViewerInterfaceTests

    ' A connection point container such as the viewer offers: it keeps the advised sinks.
    Private Class Points
        Implements IConnectionPointContainer, IConnectionPoint
        ''' <summary>
        ''' Keyed by the cookie that Advise hands out, which Unadvise later removes by, so the test
        ''' can see which handlers are still connected.
        ''' </summary>
        Public ReadOnly Sinks As New Dictionary(Of Integer, IJvrvw82CtrlEvents)
        ''' <summary>
        ''' The interface id last passed to FindConnectionPoint, compared by the test with the
        ''' events interface's id.
        ''' </summary>
        Public Asked As Guid
        Private cookie As Integer

        ''' <summary>
        ''' Every interface id gets this same object back as its point.
        ''' </summary>
        Public Sub FindConnectionPoint(ByRef riid As Guid, ByRef ppCP As IConnectionPoint) Implements IConnectionPointContainer.FindConnectionPoint
            Asked = riid
            ppCP = Me
        End Sub

        Public Sub Advise(ByVal pUnkSink As Object, ByRef pdwCookie As Integer) Implements IConnectionPoint.Advise
            ' Cookies count up from 1 and are never reused, so removing one sink cannot drop
            ' another.
            cookie += 1
            Sinks(cookie) = CType(pUnkSink, IJvrvw82CtrlEvents)
            pdwCookie = cookie
        End Sub

        Public Sub Unadvise(ByVal dwCookie As Integer) Implements IConnectionPoint.Unadvise
            Sinks.Remove(dwCookie)
        End Sub

        Public Sub Fire()
            ' ToList copies the sinks first, so a handler that unadvises during Change does not
            ' break the loop.
            For Each sink In Sinks.Values.ToList()
                sink.Change()
            Next
        End Sub

        Public Sub EnumConnectionPoints(ByRef ppEnum As IEnumConnectionPoints) Implements IConnectionPointContainer.EnumConnectionPoints
            ' This member and the three below throw, so the test fails if the provider calls any
            ' of them.
            Throw New NotSupportedException()
        End Sub

        Public Sub GetConnectionInterface(ByRef pIID As Guid) Implements IConnectionPoint.GetConnectionInterface
            Throw New NotSupportedException()
        End Sub

        Public Sub GetConnectionPointContainer(ByRef ppCPC As IConnectionPointContainer) Implements IConnectionPoint.GetConnectionPointContainer
            Throw New NotSupportedException()
        End Sub

        Public Sub EnumConnections(ByRef ppEnum As IEnumConnections) Implements IConnectionPoint.EnumConnections
            Throw New NotSupportedException()
        End Sub
    End Class

    ' The event provider connects each Change handler as a sink on the events' connection point,
    ' disconnects the handler removed, and Dispose disconnects the rest.
    <Fact>
    Public Sub ChangeHandlersAreConnectedAndDisconnected()
        Dim points As New Points
        Dim provider As New IJvrvw82CtrlEvents_EventProvider(points)
        Dim events As IJvrvw82CtrlEvents_Event = provider
        Dim calls As New List(Of String)
        Dim first As IJvrvw82CtrlEvents_ChangeEventHandler = Sub() calls.Add("first")
        Dim second As IJvrvw82CtrlEvents_ChangeEventHandler = Sub() calls.Add("second")
        AddHandler events.Change, first
        AddHandler events.Change, second
        ' The first Fire reaches both sinks, adding "first" and "second"; after first is removed,
        ' the second Fire adds only "second".
        points.Fire()
        RemoveHandler events.Change, first
        points.Fire()
        Assert.Equal(New Guid("823FDEF1-EB1E-46E3-9BD8-53AB0243656D"), points.Asked)
        Assert.Equal({"first", "second", "second"}, calls)
        ' Dispose has to unadvise the remaining sink for Sinks to end up empty.
        provider.Dispose()
        Assert.Empty(points.Sinks)
    End Sub
End Class
