''' <summary>
''' Builds a Google Maps search URL from the address on the linked customer order control and opens
''' it with Process.Start, while the resize handler keeps the Get Map button at the top and the
''' browser control filling the rest. The country setting picks the Google domain, the language
''' suffix and the country name. The address parts are held in public fields that each click
''' rebuilds from the order form.
''' </summary>
Public Class ucGoogleMap
    Public _Street As String = ""
    Public _City As String = ""
    Public _Area As String = ""
    Public _State As String = ""
    Public _Zip As String = ""

    Public _ucCustomerOrderControl As ucCustomerOrder = Nothing

    ''' <summary>
    ''' The button stays fixed at 180 by 40 in the top-left corner, and the browser fills everything
    ''' below it after a 2-pixel gap.
    ''' </summary>
    Private Sub ucGoogleMap_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        btnGetMap.Left = 0
        btnGetMap.Top = 0
        btnGetMap.Width = 180
        btnGetMap.Height = 40

        WebBrowser1.Left = btnGetMap.Left
        WebBrowser1.Top = btnGetMap.Bottom + 2
        WebBrowser1.Width = Me.Width
        WebBrowser1.Height = Me.Height - (btnGetMap.Bottom + 2)
    End Sub

    Private Sub btnGetMap_Click(sender As System.Object, e As System.EventArgs) Handles btnGetMap.Click
        Try
            Dim sURL_1 As String = "https://www.google.co.uk/maps/search/"
            Dim sURL_2 As String = "/?hl=en"
            Dim sbCombined As New System.Text.StringBuilder

            ' The global postcode country overwrites _State on every click. Any country other than
            ' Greece or the USA keeps the UK URLs set just above.
            Select Case g_iPostCodeCountry
                Case enumPostCodeCountry.Greece
                    _State = "Ελλαδα"
                    sURL_1 = "https://www.google.gr/maps/search/"
                    sURL_2 = "/?hl=el"
                Case enumPostCodeCountry.USA
                    _State = "USA"
                    sURL_1 = "https://www.google.com/maps/search/"
                    sURL_2 = "/?hl=en"
                Case Else
                    _State = "UK"
            End Select

            ' Without a linked order control, the address fields keep whatever values callers last
            ' assigned.
            If _ucCustomerOrderControl IsNot Nothing Then
                _Street = ""
                _City = ""
                _Area = ""
                _Zip = ""

                ' The house number goes before the street with a trailing space. The Trim below
                ' removes that space when the street is empty.
                If _ucCustomerOrderControl.txtsHouseNumber.Text.Trim.Length > 0 Then
                    _Street += _ucCustomerOrderControl.txtsHouseNumber.Text.Trim + " "
                End If

                If _ucCustomerOrderControl.txtStreetID.Text.Trim.Length > 0 Then
                    _Street += _ucCustomerOrderControl.txtStreetID.Text
                End If

                _Street = _Street.Trim

                If _ucCustomerOrderControl.txtAreaID.Text.Trim.Length > 0 Then
                    _Area += _ucCustomerOrderControl.txtAreaID.Text.Trim
                End If

                If _ucCustomerOrderControl.txtsAddress2.Text.Trim.Length > 0 Then
                    _City += _ucCustomerOrderControl.txtsAddress2.Text.Trim
                End If

                If _ucCustomerOrderControl.txtPostCodeID.Text.Trim.Length > 0 Then
                    _Zip += _ucCustomerOrderControl.txtPostCodeID.Text.Trim
                End If

            End If

            sbCombined.Append(sURL_1)
            If _Street.Length > 0 Then
                ' EscapeDataString encodes spaces as %20, which are turned into plus signs. Each
                ' part ends with ",+", so "12 High St" becomes "12+High+St,+".
                sbCombined.Append(Uri.EscapeDataString(_Street).Replace("%20", "+") + ",+")
            End If
            If _City.Length > 0 Then
                sbCombined.Append(Uri.EscapeDataString(_City).Replace("%20", "+") + ",+")
            End If
            If _Area.Length > 0 Then
                sbCombined.Append(Uri.EscapeDataString(_Area).Replace("%20", "+") + ",+")
            End If
            If _State.Length > 0 Then
                sbCombined.Append(Uri.EscapeDataString(_State).Replace("%20", "+") + ",+")
            End If
            If _Zip.Length > 0 Then
                ' The postcode is the last part, so it gets no trailing separator.
                sbCombined.Append(Uri.EscapeDataString(_Zip).Replace("%20", "+"))
            End If

            Process.Start(sbCombined.ToString + sURL_2)
        Catch ex As Exception
            ' Any failure while building or launching the URL is shown to the user instead of
            ' being thrown.
            MessageBox.Show(ex.Message, "Unable to Retrieve Map")
        End Try
    End Sub

End Class
