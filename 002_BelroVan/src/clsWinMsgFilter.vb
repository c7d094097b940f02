' Screens messages before they reach their windows. F1–F11, and F10 arriving as a system key,
' become global shortcut requests, while keystrokes, mouse movement and wheel scrolling refresh
' the shared sign-off timestamp. A shortcut is first checked against the signed-in employee's
' front-office rights, then stored in KeyShortCut and handed to the parent form held in NewParent,
' or to NewMain when there is none. Returning True swallows the message; returning False lets it
' reach its window. Option Compare Text makes the form-name comparisons below case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Reservation
Imports BelroVan.Business.Globals.Translate

''' <summary>
''' Implements IMessageFilter; once added with Application.AddMessageFilter, its PreFilterMessage
''' sees posted messages before they are dispatched.
''' </summary>
Public Class clsWinMsgFilter
    Implements IMessageFilter

    ''' <summary>
    ''' Windows message identifiers compared against m.Msg; only key-down, system-key-down,
    ''' mouse-move and the two wheel messages are acted on below.
    ''' </summary>
    Const WM_KEYDOWN As Integer = &H100
    Const WM_SYSKEYDOWN As Integer = &H104
    Const WM_MOUSEMOVE As Integer = &H200
    Const WM_MOUSEWHEEL As Integer = &H20A
    Const WM_MOUSEHWHEEL As Integer = &H20E
    Const WM_MOUSELEAVE As Integer = &H2A3
    Const WM_MOUSEACTIVATE As Integer = &H21
    Const WM_MOUSEHOVER As Integer = &H2A1


    ''' <summary>
    ''' Returns True only when a shortcut was routed to a parent form; denied access, a blocking
    ''' condition or any other message returns False, so the input still reaches the focused
    ''' control.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        Select Case m.Msg
            Case WM_KEYDOWN
                ' 112–122 are the virtual-key codes F1–F11. Other keys refresh the sign-off time and
                ' pass through at once.
                If m.WParam.ToInt32() >= 112 AndAlso m.WParam.ToInt32 <= 122 Then

                    ' Each key group maps to one access right: F1–F5 reservations, F6 room rack,
                    ' F7 supervisor, F8–F11 reports. Denial shows a message and returns False, so
                    ' the key still goes to the focused window.
                    Select Case m.WParam.ToInt32
                        Case 112, 113, 114, 115, 116
                            If (Not VM_EmpLogIn.AccessFRONTOFFICE_RES) Then
                                MsgBox(Translate_sStr("Access Denied"))
                                Return False
                            End If
                        Case 117
                            If (Not VM_EmpLogIn.AccessFRONTOFFICE_ROOMRACK) Then
                                MsgBox(Translate_sStr("Access Denied"))
                                Return False
                            End If
                        Case 118
                            If (Not VM_EmpLogIn.AccessFRONTOFFICE_SUPERVISOR) Then
                                MsgBox(Translate_sStr("Access Denied"))
                                Return False
                            End If
                        Case 119, 120, 121, 122
                            If (Not VM_EmpLogIn.AccessFRONTOFFICE_REPORTS) Then
                                MsgBox(Translate_sStr("Access Denied"))
                                Return False
                            End If
                    End Select
                    ' Stored globally before routing. The frmFrontOffice branch passes it to
                    ' ShowQuickLinkForm, while the other parents are only closed, leaving the
                    ' value in KeyShortCut.
                    BelroVan.KeyShortCut = m.WParam.ToInt32()

                    If Not IsNothing(NewParent) Then

                        ' Parent names not listed here fall through and still return True, so the
                        ' key is swallowed.
                        Select Case NewParent.Name
                            Case "frmFrontOffice"
                                If Not (CType(NewParent, frmFrontOffice).ActiveMdiChild Is Nothing) Then
                                    If CType(NewParent, frmFrontOffice).ActiveMdiChild.Name = "frmFroCasDet" Then
                                        ' Blocks the shortcut while the active frmFroCasDet shows
                                        ' a CheckedOut reservation whose balance is not zero; a
                                        ' checked-in stay with an open balance, or a checked-out
                                        ' one at zero, passes on.
                                        If CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet) IsNot Nothing AndAlso Not CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet).IsZeroBalance And CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet).ResStatus = EnumResStatus.CheckedOut Then
                                            MsgBox(Translate_sStr("Folio balance must be zero"))
                                            Return False
                                        End If
                                    End If
                                End If
                                ' A new reservation with a nonzero gResID blocks navigation
                                ' entirely. An existing reservation open in frmFroRes is instead
                                ' validated, written with UpdateTables and then unlocked, so the
                                ' lock is released only after the save, and navigation proceeds.
                                If CType(NewParent, frmFrontOffice).IsNewRes AndAlso gResID <> 0 Then
                                    MsgBox(Translate_sStr("Please Save or Cancel this reservation."), , Translate_sStr("Currently Processing New Reservation"))
                                    Return False
                                ElseIf gResID <> 0 AndAlso Not CType(NewParent, frmFrontOffice).ActiveMdiChild Is Nothing AndAlso CType(NewParent, frmFrontOffice).ActiveMdiChild.Name = "frmFroRes" Then
                                    CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).txtGuestID.Focus()
                                    CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).ValidateAll()
                                    CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).UpdateTables(False, True, False)
                                    Call ReservationUnlock(gResID)
                                End If

                                ' Runs for every frmFrontOffice case not blocked above, including
                                ' when no reservation is loaded (gResID = 0).
                                CType(NewParent, frmFrontOffice).ShowQuickLinkForm(KeyShortCut)
                            Case "frmAccounting"
                                ' While night audit runs, the accounting form stays open and the
                                ' key passes through unhandled.
                                If gbolIsNightAuditRunning Then
                                    Return False
                                Else
                                    NewParent.Close()
                                End If
                            Case "frmManagement"
                                NewParent.Close()
                            Case "frmHSKP_Home", "frmMaintenance", "frmSalesMarket"
                                NewParent.Close()
                        End Select
                        Return True
                    Else
                        ' With no parent form, NewMain's pbBtn1 click handler is called directly
                        ' with Nothing for sender and arguments. Execution then reaches the timer
                        ' refresh below, and the function returns its default False.
                        NewMain.pbBtn1_Click(Nothing, Nothing)
                    End If
                Else
                    ' Keys outside F1–F11 count as user activity and are never swallowed.
                    dSign_Off_Timer = [Now]
                    Return False
                End If


                ' Reached only on the NewParent-is-Nothing path, since every parent branch returns
                ' first.
                dSign_Off_Timer = [Now]

            ' Windows delivers F10 (121) as WM_SYSKEYDOWN rather than WM_KEYDOWN. It is therefore
            ' routed here, with the same reports check and parent handling as the F8–F11 group
            ' above.
            Case WM_SYSKEYDOWN
                Select Case m.WParam.ToInt32()

                    Case 121
                        If (Not VM_EmpLogIn.AccessFRONTOFFICE_REPORTS) Then
                            MsgBox(Translate_sStr("Access Denied"))
                            Return False
                        End If

                        KeyShortCut = m.WParam.ToInt32()

                        If Not IsNothing(NewParent) Then

                            Select Case NewParent.Name
                                Case "frmFrontOffice"
                                    If Not (CType(NewParent, frmFrontOffice).ActiveMdiChild Is Nothing) Then
                                        If CType(NewParent, frmFrontOffice).ActiveMdiChild.Name = "frmFroCasDet" Then
                                            If CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet) IsNot Nothing AndAlso Not CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet).IsZeroBalance And CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroCasDet).ResStatus = EnumResStatus.CheckedOut Then
                                                MsgBox(Translate_sStr("Folio balance must be zero"))
                                                Return False
                                            End If
                                        End If
                                    End If
                                    If CType(NewParent, frmFrontOffice).IsNewRes AndAlso gResID <> 0 Then
                                        MsgBox(Translate_sStr("Please Save or Cancel this reservation."), , Translate_sStr("Currently Processing New Reservation"))
                                        Return False
                                    ElseIf gResID <> 0 AndAlso TryCast(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes) IsNot Nothing Then
                                        CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).txtGuestID.Focus()
                                        CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).ValidateAll()
                                        CType(CType(NewParent, frmFrontOffice).ActiveMdiChild, frmFroRes).UpdateTables(False, True, False)
                                        Call ReservationUnlock(gResID)
                                    End If

                                    CType(NewParent, frmFrontOffice).ShowQuickLinkForm(KeyShortCut)
                                Case "frmAccounting"
                                    If gbolIsNightAuditRunning Then
                                        Return False
                                    Else
                                        NewParent.Close()
                                    End If
                                Case "frmManagement"
                                    NewParent.Close()
                                Case "frmHSKP_Home", "frmMaintenance", "frmSalesMarket"
                                    NewParent.Close()
                            End Select
                            Return True
                        Else
                            NewMain.pbBtn1_Click(Nothing, Nothing)
                        End If


                        ' Reached only when NewParent was Nothing, as in the key-down path.
                        dSign_Off_Timer = [Now]

                    ' Other system keys, such as Alt combinations, pass through without refreshing
                    ' the sign-off timer.
                    Case Else
                        Return False
                End Select

            ' Mouse movement and wheel scrolling count as activity. The message itself is not
            ' handled, so the default False lets it through.
            Case WM_MOUSEMOVE, WM_MOUSEWHEEL, WM_MOUSEHWHEEL
                dSign_Off_Timer = [Now]

            ' Every other message, including the mouse-leave, hover and activate identifiers,
            ' passes through untouched and leaves the timer unchanged.
            Case Else
                Return False
        End Select
    End Function

End Class
