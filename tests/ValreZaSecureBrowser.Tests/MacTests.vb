''' <summary>
''' Starts the program to check the MAC address message on the start-up window, and calls the
''' private address filter directly, which keeps only digits and upper-cased letters.
''' </summary>
Public Class MacTests

    <Fact>
    Public Sub Display_MAC_shows_this_machines_address_centred_under_the_label()
        Assert.Equal("This computer's MAC address is " & vbCrLf & vbCrLf & New String(" "c, 7) & ThisMachinesMac(),
                     MessageAfter(Sub() clsMain.gfrmStartUP.menuDisplay_MAC.PerformClick()))
    End Sub

    <Fact>
    Public Sub Only_digits_and_upper_case_letters_are_kept_of_an_address()
        Using oForm As New frmStartUp
            ' Separators are dropped and lower-case letters upper-cased.
            Assert.Equal("01B23D45F", CallPrivate(oForm, "Get_AlphaNumeric_UpperCased", "0a:1B:2c:3D:4e-5F"))
            ' An address with no digits gives Nothing.
            Assert.Null(CallPrivate(oForm, "Get_AlphaNumeric_UpperCased", "ab:cd"))
        End Using
    End Sub
End Class
