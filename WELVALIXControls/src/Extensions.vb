' Extension methods for Windows Forms controls: filtering a control collection with a predicate,
' finding a child through a field or by name, running a delegate on the control's thread, setting
' properties by name through reflection, toggling the protected DoubleBuffered flag, and scrolling
' a container so a child comes into view. The methods share no state and can be called in any
' order.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Public Module Extensions
    ''' <summary>
    ''' 获取子控件
    ''' </summary>
    <Extension()> _
    Public Function Find(ByVal con As Control.ControlCollection, ByVal func As Func(Of Control, Boolean)) As Control()
        ' Only direct members of the collection are tested; the result keeps the collection's
        ' order and is an empty array, not Nothing, when nothing matches.
        Dim list As New List(Of Control)
        For Each item As Control In con
            If func(item) Then
                list.Add(item)
            End If
        Next
        Return list.ToArray
    End Function

    ''' <summary>
    ''' 查找子控件，不仅限于直属子控件（控件名称不能一样）
    ''' </summary>
    <Extension()> _
    Public Function FindChild(ByVal con As Control, ByVal controlName As String) As Control
        ' A non-public instance field declared on the control's runtime type is tried first, so a
        ' child held in such a field is found however deeply it is nested; private fields of base
        ' classes are not returned by this lookup.
        Dim f As FieldInfo = con.GetType.GetField(controlName, BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim c As Control = Nothing
        If f IsNot Nothing Then
            ' If the field holds something other than a Control, the result is Nothing.
            Return TryCast(f.GetValue(con), Control)
        Else
            ' Fallback searches only direct children by Name, because searchAllChildren is False;
            ' the first match wins.
            Dim list As Control() = con.Controls.Find(controlName, False)
            If list IsNot Nothing AndAlso list.Length > 0 Then
                c = list(0)
            End If
            Return c
        End If
    End Function

    ''' <summary>
    ''' 跨线程调用，防止使用invoke卡住
    ''' </summary>
    <Extension()> _
    Public Sub SafeInvoke(ByVal control As Control, ByVal method As [Delegate], ByVal ParamArray args As Object())
        ' Reading Handle forces the handle to exist, since InvokeRequired reports False when there
        ' is no handle, even on another thread.
        If Not control.IsHandleCreated Then
            '获取句柄，强制无窗口的控件创建窗口  
            Dim formHandle As IntPtr = control.Handle
        End If
        If control.InvokeRequired Then
            ' Invoke blocks until the control's thread has run the delegate; on the owning thread
            ' DynamicInvoke runs it directly with the same arguments.
            control.Invoke(method, args)
        Else
            method.DynamicInvoke(args)
        End If
    End Sub

    ''' <summary>
    ''' 强制访问控件属性
    ''' </summary>
    <Extension()> _
    Public Sub SafeSetProperty(ByVal control As Control, ByVal propertyName As String, ByVal value As Object)
        ' Only public properties are found; an unknown name raises a plain Exception.
        Dim p As PropertyInfo = control.GetType.GetProperty(propertyName)
        If p Is Nothing Then
            Throw New Exception("Property not found.")
        End If
        p.SetValue(control, value, Nothing)
    End Sub

    ''' <summary>
    ''' 缺点实现双缓冲
    ''' </summary>
    <Extension()> _
    Public Sub SetDoubleBuffered(ByVal control As Control, ByVal isDoubleBuffer As Boolean)
        ' DoubleBuffered is protected on Control, so it is reached through non-public reflection.
        Dim p As PropertyInfo = control.GetType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        p.SetValue(control, isDoubleBuffer, Nothing)
    End Sub

    ''' <summary>
    ''' 强制滚动到控件处
    ''' </summary>
    <Extension()> _
    Public Sub ShowSubItem(ByVal con As ScrollableControl, ByVal item As Control)
        If item IsNot Nothing Then
            Dim newValue As Integer = -1
            ' Item above the view: scroll up by its negative Top, e.g. scroll 120 and Top -30
            ' gives 90.
            If item.Top < 0 Then
                newValue = con.VerticalScroll.Value + item.Top
            ElseIf item.Top + item.Height > con.Height Then
                ' DisplayRectangle.Top is minus the current scroll offset, so Top 180, Height 40,
                ' panel height 200 and scroll 50 give 180+40+50-200 = 70.
                newValue = item.Top + item.Height - con.DisplayRectangle.Top - con.Height
            Else

                ' An item already fully visible needs no scrolling.
                Return
            End If

            If newValue > con.VerticalScroll.Maximum Then
                newValue = con.VerticalScroll.Maximum
            ElseIf newValue < con.VerticalScroll.Minimum Then
                newValue = con.VerticalScroll.Minimum
            End If
            ' AutoScrollPosition is assigned a positive offset even though its getter returns
            ' negative values.
            con.AutoScrollPosition = New Point(0, newValue)
        End If
    End Sub
End Module
