''' <summary>The light page: effects, colour, brightness and speed, saved and sent; the Default notices.</summary>
<Collection("Program")>
Public Class LightTests
    Inherits ProgramTest

    Private Function Led() As Integer()
        ' Slots 0 to 2 are red, green and blue, and slot 3 is the effect number; slots 4 and 5
        ' become the frame's speed and brightness.
        Return Ui(Function() profileLED內容.Take(7).ToArray())
    End Function

    Private Sub PickColour(ByVal x As Integer)
        ' A press and release at one x picks the palette's colour in that column.
        Raise(Form.pic調色盤, "MouseDown", Mouse(x, 10))
        Raise(Form.pic調色盤, "MouseUp", Mouse(x, 10))
    End Sub

    <Fact>
    Public Sub OwnProfile_EffectColourBrightnessSpeedAreSavedSentAndDefaultBringsThemBack()
        AddProfile("Lights")
        Raise(Form.btn光線, "MouseUp", Mouse(5, 5))
        ' A new profile's colour is on the palette and stays as it is.
        Assert.Equal({0, 255, 255}, Led().Take(3))
        Click(Form.btnLight2)
        Assert.Equal(2, Led()(3))
        Assert.Equal(my呼吸燈效果.B_Monochromebreathing, 目前正在使用的呼吸燈效果)
        Click(Form.btnLight3)
        Assert.Equal(my呼吸燈效果.C_Colorfulstreamer, 目前正在使用的呼吸燈效果)
        Click(Form.btnLight1)
        Assert.Equal(1, Led()(3))

        PickColour(100)
        Dim expected As Color
        Using palette As New Bitmap(Folder & "export/pallete.jpg")
            ' The expected colour is read from the palette image itself at column 100, so the
            ' check holds whatever colours the shipped image has.
            expected = palette.GetPixel(100, 2)
        End Using
        Assert.Equal({CInt(expected.R), CInt(expected.G), CInt(expected.B)}, Led().Take(3))
        ' The drag on the row at y 30 ends at x 90 and the one at y 88 ends at x 60; these are
        ' expected to set slots 4 and 5 to 80 and 30.
        Raise(Form.pic亮度速度, "MouseDown", Mouse(150, 30))
        Raise(Form.pic亮度速度, "MouseUp", Mouse(90, 30))
        Raise(Form.pic亮度速度, "MouseDown", Mouse(10, 88))
        Raise(Form.pic亮度速度, "MouseUp", Mouse(60, 88))
        Assert.Equal({80, 30}, Led().Skip(4).Take(2))

        DeviceSaid()
        Raise(Form.btn光線_Save, "Click")
        Assert.Equal(String.Format("LED_macro={0},{1},{2},1,80,30,0", expected.R, expected.G, expected.B), ProfileLines("Lights")(30))
        ' Slots 4 and 5 are saved as they are but sent scaled: 80 gives speed 8 and 30 gives
        ' brightness 75, just as 50 and 50 give 5 and 125 in DeviceTests.
        Assert.Contains(String.Format("unit 1 light: R {0} G {1} B {2} mode 1 speed 8 brightness 75 0", expected.R, expected.G, expected.B), DeviceSaid())
        Drain()

        PickColour(250)
        Assert.NotEqual(CInt(expected.G), Led()(1))
        ' Default brings back the saved values, not the colour picked at 250 after saving.
        Raise(Form.btn光線_Default, "Click")
        Assert.Equal({CInt(expected.R), CInt(expected.G), CInt(expected.B), 1, 80, 30}, Led().Take(6))
    End Sub

    <Fact>
    Public Sub Default_NoticesAndDisabledPaletteFollowTheProfile()
        Dim noticesShown As Func(Of Boolean) = Function()
                                                   Raise(Form.btn光線, "MouseUp", Mouse(5, 5))
                                                   ' The notices sit on the light page and the button
                                                   ' page, so each call visits one, then the other, and
                                                   ' ends on the button page.
                                                   Dim light As Boolean = Ui(Function() Form.Light_default_msg1.Visible And Form.light_default.Visible)
                                                   Raise(Form.btn按鈕, "MouseUp", Mouse(5, 5))
                                                   Return light And Ui(Function() Form.Macro_default_msg1.Visible And Form.Macro_default.Visible)
                                               End Function
        Dim paletteIsGrey As Func(Of Boolean) = Function()
                                                    Dim c As Color = Ui(Function() CType(Field("bmp調色盤圖片"), Bitmap).GetPixel(100, 2))
                                                    ' A pixel with equal red, green and blue is grey,
                                                    ' which marks the palette of a Default profile as
                                                    ' disabled.
                                                    Return c.R = c.G And c.G = c.B
                                                End Function
        AddProfile("NotDefault")
        Choose("Default")
        Assert.True(noticesShown())
        Assert.True(paletteIsGrey())
        Choose("NotDefault")
        Assert.False(noticesShown())
        Assert.False(paletteIsGrey())
        Choose("Default")
        Assert.True(noticesShown())
        Assert.True(paletteIsGrey())
    End Sub

    <Fact>
    Public Sub Default_AnEffectOrColourChangesNothingAndSaysDefaultCantModify()
        Choose("Default")
        Raise(Form.btn光線, "MouseUp", Mouse(5, 5))
        Dim before As Integer() = Led()
        Click(Form.btnLight2)
        Assert.Equal("Default can't modify", Ui(Function() Form.img_pop_up_text1.Text))
        Assert.True(Ui(Function() Form.img_pop_up_text1.Visible))
        ' In Windows Forms a lower child index is nearer the front, so the text is drawn over the
        ' pop-up image.
        Assert.True(Ui(Function() Form.Panel光線.Controls.GetChildIndex(Form.img_pop_up_text1) < Form.Panel光線.Controls.GetChildIndex(Form.img_pop_up1)))
        PickColour(100)
        ' Neither the effect click nor the colour pick may change a Default profile's LED values.
        Assert.Equal(before, Led())
        Raise(Form.btn按鈕, "MouseUp", Mouse(5, 5))
    End Sub
End Class
