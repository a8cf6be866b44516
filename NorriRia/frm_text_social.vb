' A posting form for the add-in. On load it asks the user to pick worksheet cells, joins their
' text with the configured joiner, and puts the result in an editable box. The post button reads
' publicvars.which_social_media and sends the box's text to Twitter or Stocktwits with the stored
' credentials. The send-media setting decides two things: whether the length check runs on load,
' and whether an image path from AddinModule is attached when posting.
Imports System.Reflection
Imports DevExpress.XtraEditors
Public Class frm_text_social
    Private Sub frm_text_social_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Type 8 makes Excel return a Range. Cancelling returns False instead, so the loop
            ' throws and the empty Catch leaves the text box blank.
            Dim selectedCells = AddinModule.CurrentInstance.ExcelApp.InputBox("Select cells that has the message to post.", "NorriRia", Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, 8)
            Dim msg = ""
            For Each cell In selectedCells
                ' Empty cells are skipped and every kept cell gets the joiner in front. With
                ' joiner ", " and cells "A", "", "B" this builds ", A, B".
                If cell.text <> "" Then msg = msg & My.Settings.twtr_txt_jnr & cell.text
            Next
            ' If no selected cell had text, the box stays empty and nothing else is checked.
            If Len(msg) = 0 Then
                Exit Sub
            Else
                ' Drops the joiner in front of the first cell: " AAPL up" becomes "AAPL up".
                msg = Strings.Right(msg, Len(msg) - Len(My.Settings.twtr_txt_jnr))
            End If

            ' The 140-character limit applies only to text-only posts. When media is enabled, any
            ' length passes through. An over-limit text is cleared, not truncated.
            If Not (My.Settings.twtr_send_media) And Len(msg) > 140 Then
                MsgBox("The number of characters in your selected text is " & Len(msg) & " , this is more than the limit of allowed by microblogging sites (around 140 characters) you are trying to post. Please reduce the length and try again.", MsgBoxStyle.SystemModal, "NorriRia")
                test_to_post.Text = ""
            Else
                test_to_post.Text = msg
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Clears the box without closing the form.
        test_to_post.Text = ""
    End Sub

    Private Async Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Try
            If publicvars.which_social_media = "Twitter" Then
                ' If any one of the four stored Twitter values is empty, the post is blocked
                ' before any network call is made.
                If My.Settings.twtr_ccss_tkn = "" Or My.Settings.twtr_ccss_tkn_scrt = "" Or My.Settings.twtr_cnsmr_k = "" Or My.Settings.twtr_cnsmr_scrt = "" Then
                    MsgBox("Not all credentials available for Twitter API. Please check the settings page and enter you information to continue", MsgBoxStyle.SystemModal, "NorriRia")
                    Exit Sub
                End If
                If My.Settings.twtr_send_media Then
                    Dim msg = test_to_post.Text
                    Dim twt_img = AddinModule.CurrentInstance.twt_get_image_path
                    ' An empty path from the add-in means no image is available, so the post is
                    ' abandoned.
                    If twt_img = "" Then
                        MsgBox("Could not find the image to post. Try again", MsgBoxStyle.SystemModal, "NorriRia")
                        Exit Sub
                    End If
                    ' An empty message is allowed only once the user confirms an image-only post.
                    If msg = "" Then
                        Dim answer = MsgBox("There is no text message to go along the image, do you want to just post the image?", vbYesNo)
                        If answer = vbYes Then
                            AddinModule.CurrentInstance.PostTweet(msg, My.Settings.twtr_cnsmr_k, My.Settings.twtr_cnsmr_scrt, My.Settings.twtr_ccss_tkn, My.Settings.twtr_ccss_tkn_scrt, twt_img)
                        Else
                            Exit Sub
                        End If
                    Else
                        AddinModule.CurrentInstance.PostTweet(msg, My.Settings.twtr_cnsmr_k, My.Settings.twtr_cnsmr_scrt, My.Settings.twtr_ccss_tkn, My.Settings.twtr_ccss_tkn_scrt, twt_img)
                    End If
                Else
                    AddinModule.CurrentInstance.twtr_post_tweet_without_media(test_to_post.Text, My.Settings.twtr_cnsmr_k, My.Settings.twtr_cnsmr_scrt, My.Settings.twtr_ccss_tkn, My.Settings.twtr_ccss_tkn_scrt)
                End If

                ' Any exception from the Twitter calls jumps to the Catch, so this confirmation
                ' appears only after the call returns without error.
                MsgBox("Posted", MsgBoxStyle.SystemModal, "NorriRia")
            End If

            ' This condition is the same as testing for equality with "Stocktwits". Because the
            ' value can match only one name, at most one of the two branches posts.
            If Not (publicvars.which_social_media <> "Stocktwits") Then
                If My.Settings.stk_twits_access_code = "" Then
                    MsgBox("Stocktwits settings not available. Look into the settings form and try again after entering your credentials", MsgBoxStyle.SystemModal, "NorriRia")
                    Exit Sub
                End If
                ' Reuses the Twitter media setting, so Stocktwits posts follow the same image
                ' rules as the Twitter branch.
                If My.Settings.twtr_send_media Then
                    Dim msg = test_to_post.Text
                    Dim twt_img = AddinModule.CurrentInstance.twt_get_image_path
                    If twt_img = "" Then
                        MsgBox("Could not find the image to post. Try again", MsgBoxStyle.SystemModal, "NorriRia")
                        Exit Sub
                    End If
                    If msg = "" Then
                        Dim answer = MsgBox("There is no text message to go along the image, do you want to just post the image?", vbYesNo)
                        If answer = vbYes Then
                            NorriRia.Common.AsyncWorker.EnsureSynchronizationContextExists()
                            Await AddinModule.CurrentInstance.PostStockTweet(msg, My.Settings.stk_twits_access_code, twt_img)
                        Else
                            Exit Sub
                        End If
                    Else
                        NorriRia.Common.AsyncWorker.EnsureSynchronizationContextExists()
                        Await AddinModule.CurrentInstance.PostStockTweet(msg, My.Settings.stk_twits_access_code, twt_img)
                    End If
                Else
                    NorriRia.Common.AsyncWorker.EnsureSynchronizationContextExists()
                    ' The text-only path calls PostStockTweet without an image argument.
                    Await AddinModule.CurrentInstance.PostStockTweet(test_to_post.Text, My.Settings.stk_twits_access_code)
                End If

                MsgBox("Posted", MsgBoxStyle.SystemModal, "NorriRia")
            End If
            ' Reached only when nothing exited early or threw. Declined prompts, missing settings
            ' and errors all leave the form open with its text.
            Me.Close()
        Catch ex As Exception
            ' The error is shown to the user and the form stays open, so the post can be retried.
            Dim msg = ex.Message
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub
End Class
