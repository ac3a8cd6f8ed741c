' Checks sales and purchase return numbers typed on the entry form against the customer or
' supplier picked in the matching combo, and clears the address fields when that combo's text is
' erased. The return-number validators use a number-only lookup when nothing is selected and a
' lookup scoped to the selected party otherwise. On a failed lookup they report the miss and put
' focus back into the box. The combo handlers share ClearAddressDetail and warn when a return
' number is already present without a party.
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after focus leaves the box, and blank or whitespace-only text skips every check. With
    ''' no customer selected, only the number's existence is checked. Otherwise it must belong to
    ''' the selected customer, so the same number can pass or fail depending on the combo.
    ''' </summary>
    Private Sub TxtSlsNoReturn_Validated(sender As System.Object, e As System.EventArgs) Handles TxtSlsNoReturn.Validated
        If TxtSlsNoReturn.Text.Trim().Length > 0 Then
            If validateMandatory(TxtSlsNoReturn, "Sales Return No") = True Then
                If IsNothing(CbCustomer.SelectedValue) Then
                    If CheckSalesRetNo(TxtSlsNoReturn.Text.Trim()) = False Then
                        ShowMessageBox("NOTEXIST", "Sales Return No", "")
                        TxtSlsNoReturn.Select()
                    End If
                Else
                    If CheckSalesRetNoByCustomer(TxtSlsNoReturn.Text.Trim, CbCustomer.SelectedValue) = False Then
                        ShowMessageBox("NOTEXIST", "Customer Code: " + CbCustomer.SelectedValue + " with Sales Return No " + TxtSlsNoReturn.Text.Trim, "")
                        TxtSlsNoReturn.Select()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the sales-return validator, with supplier and purchase-return lookups in place of
    ''' customer and sales-return ones.
    ''' </summary>
    Private Sub TxtPOReturn_Validated(sender As System.Object, e As System.EventArgs) Handles TxtPOReturn.Validated
        If TxtPOReturn.Text.Trim().Length > 0 Then
            If validateMandatory(TxtPOReturn, "Purchase Return No") = True Then
                If IsNothing(CbSupplier.SelectedValue) Then
                    If CheckPurchRetNo(TxtPOReturn.Text.Trim()) = False Then
                        ShowMessageBox("NOTEXIST", "Purchase Return No", "")
                        TxtPOReturn.Select()
                    End If
                Else
                    If CheckPurchRetNoBySupplier(TxtPOReturn.Text.Trim(), CbSupplier.SelectedValue) = False Then
                        ShowMessageBox("NOTEXIST", "Supplier Code: " + CbSupplier.SelectedValue + " with Purchase Return No " + TxtPOReturn.Text.Trim, "")
                        TxtPOReturn.Select()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets all address and contact boxes, and is shared by both party combo KeyUp handlers.
    ''' </summary>
    Private Sub ClearAddressDetail()
        TxtAddr1.Clear()
        TxtAddr2.Clear()
        TxtAddr3.Clear()
        TxtAddr4.Clear()
        TxtCustomerSection.Clear()
        TxtCity.Clear()
        TxtState.Clear()
        TxtZip.Clear()
        TxtContactName.Clear()
    End Sub

    ''' <summary>
    ''' Fires on every key release, so erasing the supplier text clears the address at once. A
    ''' purchase return number already entered then triggers a warning and the number-only lookup.
    ''' </summary>
    Private Sub CbSupplier_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CbSupplier.KeyUp
        If CbSupplier.Text.Trim = "" Then
            ClearAddressDetail()
            If Not TxtPOReturn.Text.Trim = "" Then
                ShowMessageBox("COMMONMSG", "Supplier must be selected", "You have Purchase Return No: " + TxtPOReturn.Text)
                CheckPurchRetNo(TxtPOReturn.Text.Trim())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as the supplier handler, applied to the customer combo and sales return
    ''' number.
    ''' </summary>
    Private Sub CbCustomer_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CbCustomer.KeyUp
        If CbCustomer.Text.Trim = "" Then
            ClearAddressDetail()
            If Not TxtSlsNoReturn.Text.Trim = "" Then
                ShowMessageBox("COMMONMSG", "Customer must be selected", "You have Sales Return No: " + TxtSlsNoReturn.Text)
                CheckSalesRetNo(TxtSlsNoReturn.Text.Trim())
            End If
        End If
    End Sub

End Class
