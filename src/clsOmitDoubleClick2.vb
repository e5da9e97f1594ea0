''' <summary>
''' Rejects repeated or ill-timed user actions on a form with a busy flag that CheckDoubleClick sets
''' and the Application.Idle handler clears. CheckDoubleClick returns True (reject) while that flag
''' is up, before Shown has been set True, or once closing has begun; otherwise it returns False
''' and, unless blnOmitSet is True, sets the flag. The constructor hooks Load, FormClosed,
''' Application.Idle and optionally FormClosing. FormClosed unhooks Idle and Load re-hooks it and
''' resets state, so one instance serves repeated showings of the form. Only the Shown setter makes
''' g_blnShown True, so callers must set it after the form is displayed.
''' </summary>
Class clsOmitDoubleClick2

    ' ********************************************************************************
    '   変数宣言
    ' ********************************************************************************
    Private g_objOwnerForm As Form = Nothing

    ''' <summary>
    ''' Records whether the Idle handler is attached, so it is neither added twice nor removed
    ''' twice; Application.Idle is a static event, so an attached handler keeps this object
    ''' referenced.
    ''' </summary>
    Private g_blnEnableAppIdle As Boolean = False
    Private g_blnShown As Boolean = False
    ''' <summary>
    ''' It is only stored and returned, never read by this class itself.
    ''' </summary>
    Private g_blnFirstShown As Boolean = True
    ''' <summary>
    ''' Busy flag: set by CheckDoubleClick and cleared at the next Application.Idle.
    ''' </summary>
    Private g_blnOmitDoubleClick As Boolean = False

    ''' <summary>
    ''' Set by FormClosing; cleared by Load, by setting Shown to True, or externally after a
    ''' cancelled close.
    ''' </summary>
    Private g_blnClosing As Boolean = False

    ' ********************************************************************************
    '   処理：    クラス初期化
    ' ********************************************************************************
    Friend Sub New(ByRef objOwner As Form, _
                   Optional ByVal blnUseClosing As Boolean = True, _
                   Optional ByRef blnEnabledClass As Boolean = False)

        g_objOwnerForm = objOwner

        AddHandler g_objOwnerForm.Load, New System.EventHandler(AddressOf Form_Load)
        AddHandler g_objOwnerForm.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf Form_FormClosed)

        ' When False, closing is not detected here, and Closing changes only through the property.
        If blnUseClosing Then
            AddHandler g_objOwnerForm.FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf Form_FormClosing)
        End If

        AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle)

        g_blnEnableAppIdle = True
        g_blnFirstShown = True
        ' The ByRef argument tells the caller that construction completed.
        blnEnabledClass = True
    End Sub

    ' ********************************************************************************
    '   処理：    関数
    ' ********************************************************************************
    Private Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        ' Idle fires after the message queue is empty, so the flag covers only input already
        ' queued; the second click of a double-click queued during handling of the first is
        ' rejected.
        If g_blnOmitDoubleClick Then
            g_blnOmitDoubleClick = False
        End If
    End Sub

    ' ********************************************************************************
    '   処理：    イベントハンドラ
    ' ********************************************************************************
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If g_blnEnableAppIdle Then
            ' A new delegate works for removal because VB delegates compare equal by target and
            ' method.
            RemoveHandler Application.Idle, New EventHandler(AddressOf Application_Idle)
            g_blnEnableAppIdle = False
        End If
    End Sub

    ' ********************************************************************************
    '   処理：    イベントハンドラ
    ' ********************************************************************************
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        g_blnClosing = True
    End Sub

    ' ********************************************************************************
    '   処理：    イベントハンドラ
    ' ********************************************************************************
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This re-attaches the handler removed by a previous FormClosed when the form is loaded
        ' again.
        If Not g_blnEnableAppIdle Then
            AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle)
            g_blnEnableAppIdle = True
        End If

        g_blnOmitDoubleClick = False
        g_blnShown = False
        ' Shown is reset to False here, so clicks are rejected again until the caller sets Shown
        ' to True.
        g_blnClosing = False

    End Sub

    ' ********************************************************************************
    '   処理：    関数
    ' ********************************************************************************
    Friend Function CheckDoubleClick(Optional ByVal blnOmitSet As Boolean = False) As Boolean

        CheckDoubleClick = False

        ' For example, before Shown is set True, or after FormClosing fires, every call returns
        ' True.
        If g_blnOmitDoubleClick OrElse Not g_blnShown OrElse g_blnClosing Then
            CheckDoubleClick = True
            Exit Function
        End If

        ' With blnOmitSet True the call only checks and leaves the busy flag unchanged.
        If Not blnOmitSet Then
            g_blnOmitDoubleClick = True
        End If

    End Function

    ' ********************************************************************************
    '   処理：    プロパティ
    ' ********************************************************************************
    Friend Property Shown() As Boolean
        Get
            Return g_blnShown
        End Get
        Set(ByVal Value As Boolean)
            g_blnShown = Value

            ' Showing the form clears any stale closing flag left from an earlier close.
            If g_blnShown Then
                g_blnClosing = False
            End If

        End Set
    End Property

    Friend Property FirstShown() As Boolean
        Get
            Return g_blnFirstShown
        End Get
        Set(ByVal Value As Boolean)
            g_blnFirstShown = Value
        End Set
    End Property

    Friend Property OmitDoubleClick() As Boolean
        Get
            Return g_blnOmitDoubleClick
        End Get
        Set(ByVal Value As Boolean)
            g_blnOmitDoubleClick = Value
        End Set
    End Property

    Friend Property Closing() As Boolean
        Get
            Return g_blnClosing
        End Get
        Set(ByVal Value As Boolean)
            g_blnClosing = Value
        End Set
    End Property

End Class
