''' <summary>
''' Extension methods for WinForms controls that cover three jobs: finding controls, updating
''' controls safely from other threads, and managing scrolling and painting. Lookups pick children
''' either by a predicate over one collection level or by name. The name lookup tries a non-public
''' field first and then falls back to Controls.Find. SafeInvoke routes a delegate onto the
''' control's owning thread. Protected or named properties are set through reflection. ShowSubItem
''' clamps a vertical scroll offset so that a given child becomes visible.
''' </summary>
Public Module Extensions

    ''' <summary>
    ''' 自定义查找控件
    ''' </summary>
    ''' <param name="con"></param>
    ''' <param name="func"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Global.System.Runtime.CompilerServices.Extension()>
    Public Function Find(con As Control.ControlCollection, func As Func(Of Control, Boolean)) As Control()
        ' Only the collection passed in is scanned, with no recursion into grandchildren; no
        ' matches yields an empty array, not Nothing.
        Dim lst As New List(Of Control)()
        For Each ct As Control In con
            If func.Invoke(ct) Then
                lst.Add(ct)
            End If
        Next ct
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' 查找子控件 
    ''' 反射查找  支持子窗体内控件查找 非Public 
    ''' </summary>
    ''' <param name="con"></param>
    ''' <param name="controlName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Global.System.Runtime.CompilerServices.Extension()>
    Public Function FindChild(con As Control, controlName As String) As Control
        Dim ctr As Control = Nothing

        ' Reflection sees only non-public instance fields of the runtime type, so a matching field
        ' wins even over a differently named child with the same Name; a field holding a
        ' non-Control value yields Nothing.
        Dim field = con.[GetType]().GetField(controlName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

        If field Is Nothing = False Then
            Return TryCast(field.GetValue(con), Control)
        Else
            ' Searches direct children only; if several share the name, the first one returned is
            ' used.
            Dim ctrs As Control() = con.Controls.Find(controlName, False)
            ctr = If(ctrs IsNot Nothing AndAlso ctrs.Length > 0, ctrs(0), Nothing)
            Return ctr
        End If
    End Function

#Region "线程调用UI控件防止线程安全的事件"
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="method"></param>
    ''' <param name="args"></param>
    ''' <remarks></remarks>
    <Global.System.Runtime.CompilerServices.Extension()>
    Public Sub SafeInvoke(control As Control, method As [Delegate], ParamArray args() As Object)
        ' Reading Handle forces handle creation, because without a handle InvokeRequired reports
        ' False and the delegate would always run on the calling thread.
        If Not control.IsHandleCreated Then
            Dim temp As IntPtr = control.Handle
        End If
        If control.InvokeRequired Then
            ' Invoke blocks until the owning thread has run the delegate; args must match the
            ' delegate's signature in both branches.
            control.Invoke(method, args)
        Else
            method.DynamicInvoke(args)
        End If
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="propertyName"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    <Global.System.Runtime.CompilerServices.Extension()>
    Public Sub SafeSetProperty(control As Control, propertyName As String, value As Object)
        ' Only public properties are found, and the setter runs on whichever thread calls this; a
        ' value of the wrong type makes SetValue throw.
        Dim info As System.Reflection.PropertyInfo = control.[GetType]().GetProperty(propertyName)
        If info Is Nothing Then
            Throw New Exception(Convert.ToString("Property not found."))
        End If
        info.SetValue(control, value, Nothing)
    End Sub

#End Region

#Region "反射设置界面上对象双缓冲，提升性能"
    ''' <summary>
    ''' 反射设置双缓冲
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="isDoubleBuffer"></param>
    ''' <remarks></remarks>
    <Global.System.Runtime.CompilerServices.Extension()>
    Public Sub SetDoubleBuffered(control As Control, isDoubleBuffer As Boolean)
        ' DoubleBuffered is protected on Control, so the NonPublic flag is required to reach it
        ' from outside the control.
        control.[GetType]().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(control, isDoubleBuffer, Nothing)
    End Sub
#End Region

#Region "滚动到控件"


    ''' <summary>
    ''' 滚动到控件
    ''' </summary>
    ''' <param name="con"></param>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ShowSubItem(con As ScrollableControl, item As Control)
        ' item.Top is measured in the already-scrolled view, so negative means above the visible
        ' area.
        If (item IsNot Nothing) Then
            '测试最小值需要滚动条偏移的距离
            Dim vecMin As Integer = -1
            If (item.Top < 0) Then
                ' Scrolls so the item's top meets the top edge, e.g. Value 200 and Top -50 give
                ' 150.
                vecMin = con.VerticalScroll.Value + item.Top
            Else
                If (item.Top + item.Height > con.Height) Then
                    ' DisplayRectangle.Top is the negative scroll offset, e.g. Top 300, Height 50,
                    ' con.Height 200, DisplayRectangle.Top -100 give 350 + 100 - 200 = 250,
                    ' aligning the item's bottom with the container's bottom.
                    Dim vecMax As Integer = (item.Top + item.Height) - con.DisplayRectangle.Top - con.Height
                    vecMin = vecMax
                Else
                    ' Already fully visible, so no scrolling.
                    Return
                End If
            End If

            If vecMin > con.VerticalScroll.Maximum Then
                vecMin = con.VerticalScroll.Maximum
            ElseIf vecMin < con.VerticalScroll.Minimum Then
                vecMin = con.VerticalScroll.Minimum
            End If
            ' AutoScrollPosition takes a positive offset even though reading it returns negatives.
            con.AutoScrollPosition = New Point(0, vecMin)
        End If
    End Sub
#End Region


End Module
