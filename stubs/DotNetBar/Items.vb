' Stand-in for the DotNetBar control library, written only for this add-in.
' Items: each item owns one WinForms control; a container's control holds its sub items' controls.

Namespace DevComponents.DotNetBar

    ' Ordered item list; keeps the items' controls, in order, inside a host control.
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Private ReadOnly mHost As Control

        Friend Sub New(host As Control)
            mHost = host
        End Sub

        Public Sub AddRange(items As BaseItem())
            For Each it As BaseItem In items
                Add(it)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            item.Owner = Me
            Sync()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As BaseItem)
            Me(index).Owner = Nothing
            MyBase.SetItem(index, item)
            item.Owner = Me
            Sync()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            Sync()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it As BaseItem In Me
                it.Owner = Nothing
            Next
            MyBase.ClearItems()
            Sync()
        End Sub

        ' Makes the host hold exactly the items' controls, in item order.
        Friend Sub Sync()
            Dim wanted As New List(Of Control)
            For Each it As BaseItem In Me
                If it.ItemControl IsNot Nothing Then wanted.Add(it.ItemControl)
            Next
            mHost.SuspendLayout()
            For i As Integer = mHost.Controls.Count - 1 To 0 Step -1
                If Not wanted.Contains(mHost.Controls(i)) Then mHost.Controls.RemoveAt(i)
            Next
            For i As Integer = 0 To wanted.Count - 1
                If wanted(i).Parent IsNot mHost Then mHost.Controls.Add(wanted(i))
                mHost.Controls.SetChildIndex(wanted(i), i)
            Next
            mHost.ResumeLayout(True)
        End Sub
    End Class

    ' Base of all items.
    Public MustInherit Class BaseItem
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' Each item in this stub is backed by a WinForms control held here. In DotNetBar, items
        ''' other than a ControlContainerItem are components that the bar or container hosting them
        ''' paints; they are not controls of their own.
        ''' </summary>
        Private mControl As Control
        Private mSubItems As SubItemsCollection
        Private mName As String = ""
        Private mText As String = ""
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True

        Friend Owner As SubItemsCollection

        Public Event Click(sender As Object, e As EventArgs)
        ' Raised when the mouse rests on the item; SuperTooltip listens.
        Friend Event Hover(item As BaseItem)
        ' Raised when the mouse leaves one of the item's tip controls.
        Friend Event Unhover(item As BaseItem)

        Friend Sub New()
        End Sub

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value
                If NameTarget IsNot Nothing Then NameTarget.Name = value
            End Set
        End Property

        ' Markup is removed before display.
        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                ShowText(StripMarkup(value))
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                If OwnsControl Then mControl.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If OwnsControl Then mControl.Visible = value
            End Set
        End Property

        Public Property Tag As Object
        Public Property CanCustomize As Boolean = True
        ''' <summary>
        ''' BeginGroup is only stored in this stub and changes nothing on screen, whereas DotNetBar
        ''' draws a group separator before an item that sets it.
        ''' </summary>
        Public Property BeginGroup As Boolean
        Public Property Stretch As Boolean
        ''' <summary>
        ''' KeyTips is only stored here, whereas DotNetBar shows these keyboard tips on a ribbon
        ''' when the Alt key is pressed.
        ''' </summary>
        Public Property KeyTips As String = ""

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                If mSubItems Is Nothing Then mSubItems = New SubItemsCollection(SubItemsHost())
                Return mSubItems
            End Get
        End Property

        ' Closes the popup that the item (a ButtonItem) opened, if any.
        Public Shared Sub CollapseAll(item As BaseItem)
            Dim b As ButtonItem = TryCast(item, ButtonItem)
            If b IsNot Nothing Then b.ClosePopup()
        End Sub

        ' --- mechanics ---

        Friend ReadOnly Property ItemControl As Control
            Get
                Return mControl
            End Get
        End Property

        ' Control that receives the item's Name.
        Friend Overridable ReadOnly Property NameTarget As Control
            Get
                Return If(OwnsControl, mControl, Nothing)
            End Get
        End Property

        ' False when the control is hosted, not made, by the item.
        Friend Overridable ReadOnly Property OwnsControl As Boolean
            Get
                Return mControl IsNot Nothing
            End Get
        End Property

        ' Controls whose MouseHover shows the tooltip.
        Friend Overridable Function TipControls() As Control()
            If mControl Is Nothing Then Return New Control() {}
            Return New Control() {mControl}
        End Function

        ' Where sub items' controls go; leaf items keep them in an unshown panel.
        Friend Overridable Function SubItemsHost() As Control
            Return New Panel
        End Function

        Friend Overridable Sub ShowText(t As String)
            If OwnsControl Then mControl.Text = t
        End Sub

        ' Makes ctl this item's control, copies the stored state onto it and refreshes the container.
        Friend Sub SetItemControl(ctl As Control)
            For Each c As Control In TipControls()
                RemoveHandler c.MouseHover, AddressOf OnMouseHover
                RemoveHandler c.MouseLeave, AddressOf OnMouseLeave
            Next
            mControl = ctl
            If OwnsControl Then
                If NameTarget IsNot Nothing Then NameTarget.Name = mName
                ShowText(StripMarkup(mText))
                ctl.Enabled = mEnabled
                ctl.Visible = mVisible
            End If
            For Each c As Control In TipControls()
                AddHandler c.MouseHover, AddressOf OnMouseHover
                AddHandler c.MouseLeave, AddressOf OnMouseLeave
            Next
            If Owner IsNot Nothing Then Owner.Sync()
        End Sub

        Private Sub OnMouseHover(sender As Object, e As EventArgs)
            RaiseEvent Hover(Me)
        End Sub

        Private Sub OnMouseLeave(sender As Object, e As EventArgs)
            RaiseEvent Unhover(Me)
        End Sub

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Shared Function NewFlow(dir As FlowDirection) As FlowLayoutPanel
            Dim p As New FlowLayoutPanel
            p.AutoSize = True
            p.AutoSizeMode = AutoSizeMode.GrowAndShrink
            p.WrapContents = False
            p.FlowDirection = dir
            p.Margin = New Padding(0)
            p.Padding = New Padding(0)
            Return p
        End Function
    End Class

    ' Lays out its sub items in a row or a column.
    Public Class ItemContainer
        Inherits BaseItem

        Private ReadOnly mPanel As FlowLayoutPanel = NewFlow(FlowDirection.LeftToRight)
        Private mOrientation As eOrientation = eOrientation.Horizontal
        Private mSpacing As Integer
        Private mAlign As eHorizontalItemsAlignment

        Public Sub New()
            AddHandler mPanel.ControlAdded, Sub(s, e) SetMargins()
            SetItemControl(mPanel)
        End Sub

        Public Property LayoutOrientation As eOrientation
            Get
                Return mOrientation
            End Get
            Set(value As eOrientation)
                mOrientation = value
                mPanel.FlowDirection = If(value = eOrientation.Vertical, FlowDirection.TopDown, FlowDirection.LeftToRight)
                SetMargins()
            End Set
        End Property

        Public Property Orientation As eOrientation
            Get
                Return LayoutOrientation
            End Get
            Set(value As eOrientation)
                LayoutOrientation = value
            End Set
        End Property

        Public Property ItemSpacing As Integer
            Get
                Return mSpacing
            End Get
            Set(value As Integer)
                mSpacing = value
                SetMargins()
            End Set
        End Property

        ' Right keeps the container at the right edge of a column.
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
            Get
                Return mAlign
            End Get
            Set(value As eHorizontalItemsAlignment)
                mAlign = value
                mPanel.Anchor = If(value = eHorizontalItemsAlignment.Right, AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles.Top Or AnchorStyles.Left)
            End Set
        End Property

        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Public Sub RecalcSize()
            RibbonBar.LayoutTree(mPanel)
        End Sub

        Friend Overrides Function SubItemsHost() As Control
            Return mPanel
        End Function

        Friend Overrides Sub ShowText(t As String)
        End Sub

        ' ItemSpacing goes after each sub item, in the flow direction.
        Private Sub SetMargins()
            For Each c As Control In mPanel.Controls
                If mOrientation = eOrientation.Horizontal Then
                    c.Margin = New Padding(1, 1, 1 + mSpacing, 1)
                Else
                    c.Margin = New Padding(1, 1, 1, 1 + mSpacing)
                End If
            Next
        End Sub
    End Class

    ' A button; with AutoExpandOnClick and sub items, a click opens a popup showing them.
    Public Class ButtonItem
        Inherits BaseItem

        Private ReadOnly mButton As New Button
        Private ReadOnly mPopupHost As FlowLayoutPanel = NewFlow(FlowDirection.TopDown)
        Private mPopup As PopupForm
        Private mImage As Image
        Private mImageFixedSize As System.Drawing.Size
        Private mImagePosition As eImagePosition
        Private mFixedSize As System.Drawing.Size
        Private mChecked As Boolean
        Private mFontBold As Boolean

        Public Event PopupShowing(sender As Object, e As EventArgs)

        Public Sub New()
            mButton.AutoSize = True
            mButton.AutoSizeMode = AutoSizeMode.GrowAndShrink
            mButton.UseMnemonic = False
            mButton.TextImageRelation = TextImageRelation.ImageBeforeText
            AddHandler mButton.Click, AddressOf OnButtonClick
            SetItemControl(mButton)
        End Sub

        Public Property ButtonStyle As eButtonStyle
        Public Property AutoExpandOnClick As Boolean
        Public Property SubItemsExpandWidth As Integer
        ''' <summary>
        ''' ColorTable is only stored in this stub, whereas in DotNetBar it selects the colour
        ''' scheme the button is drawn with.
        ''' </summary>
        Public Property ColorTable As eButtonColor

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                ShowImage()
            End Set
        End Property

        ' Size the image is drawn at; empty = its own size.
        Public Property ImageFixedSize As System.Drawing.Size
            Get
                Return mImageFixedSize
            End Get
            Set(value As System.Drawing.Size)
                mImageFixedSize = value
                ShowImage()
            End Set
        End Property

        Public Property ImagePosition As eImagePosition
            Get
                Return mImagePosition
            End Get
            Set(value As eImagePosition)
                mImagePosition = value
                mButton.TextImageRelation = If(value = eImagePosition.Top, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            End Set
        End Property

        ' Empty = size to content.
        Public Property FixedSize As System.Drawing.Size
            Get
                Return mFixedSize
            End Get
            Set(value As System.Drawing.Size)
                mFixedSize = value
                ' Plain buttons need more room for their text, so it is the least size.
                mButton.MinimumSize = value
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return mFontBold
            End Get
            Set(value As Boolean)
                mFontBold = value
                mButton.Font = New Font(mButton.Font, If(value, FontStyle.Bold, FontStyle.Regular))
            End Set
        End Property

        ' Checked is shown by a highlight colour.
        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                If value Then
                    mButton.BackColor = Color.FromArgb(255, 204, 128)
                Else
                    mButton.ResetBackColor()
                    mButton.UseVisualStyleBackColor = True
                End If
            End Set
        End Property

        Friend Overrides Function SubItemsHost() As Control
            Return mPopupHost
        End Function

        Private Sub ShowImage()
            If mImage Is Nothing OrElse mImageFixedSize.IsEmpty Then
                mButton.Image = mImage
            Else
                mButton.Image = New Bitmap(mImage, mImageFixedSize)
            End If
        End Sub

        Private Sub OnButtonClick(sender As Object, e As EventArgs)
            If AutoExpandOnClick AndAlso SubItems.Count > 0 Then
                If mPopup IsNot Nothing AndAlso mPopup.Visible Then
                    ClosePopup()
                Else
                    RaiseEvent PopupShowing(Me, EventArgs.Empty)
                    OpenPopup()
                End If
            Else
                RaiseClick()
            End If
        End Sub

        Private Sub OpenPopup()
            If mPopup Is Nothing Then mPopup = New PopupForm(mPopupHost)
            mPopup.Location = mButton.PointToScreen(New Point(0, mButton.Height))
            mPopup.Show()
        End Sub

        Friend Sub ClosePopup()
            If mPopup IsNot Nothing AndAlso mPopup.Visible Then mPopup.Hide()
        End Sub
    End Class

    ' Borderless top-level window showing a button's sub items.
    Friend Class PopupForm
        Inherits Form

        Private ReadOnly mHost As Control

        Friend Sub New(host As Control)
            mHost = host
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            BackColor = SystemColors.ControlDark  ' shows as a 1 px frame
            host.BackColor = SystemColors.Control
            host.Location = New Point(1, 1)
            Controls.Add(host)
        End Sub

        ' Fits the window to its contents (sized here rather than by Form.AutoSize).
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            mHost.Bounds = New Rectangle(New Point(1, 1), mHost.GetPreferredSize(System.Drawing.Size.Empty))
            ClientSize = mHost.Size + New System.Drawing.Size(2, 2)
        End Sub

        ' Closing by the user only hides it, so it can open again.
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Hide()
            End If
        End Sub
    End Class

    ' A check box or radio button. A user click checks (radio) or toggles (check box), then raises Click.
    Public Class CheckBoxItem
        Inherits BaseItem

        Private mStyle As eCheckBoxStyle
        Private mChecked As Boolean

        Public Sub New()
            SetItemControl(MakeBox())
        End Sub

        ' Changing the style replaces the control.
        Public Property CheckBoxStyle As eCheckBoxStyle
            Get
                Return mStyle
            End Get
            Set(value As eCheckBoxStyle)
                If value = mStyle Then Return
                mStyle = value
                Dim old As Control = ItemControl
                SetItemControl(MakeBox())
                old.Dispose()
            End Set
        End Property

        ' Setting it from code raises no Click.
        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                If TypeOf ItemControl Is RadioButton Then
                    DirectCast(ItemControl, RadioButton).Checked = value
                Else
                    DirectCast(ItemControl, CheckBox).Checked = value
                End If
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return If(mChecked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = (value <> CheckState.Unchecked)
            End Set
        End Property

        Private Function MakeBox() As ButtonBase
            Dim b As ButtonBase
            If mStyle = eCheckBoxStyle.RadioButton Then
                Dim r As New RadioButton
                r.AutoCheck = False
                r.Checked = mChecked
                b = r
            Else
                Dim c As New CheckBox
                c.AutoCheck = False
                c.Checked = mChecked
                b = c
            End If
            b.AutoSize = True
            b.UseMnemonic = False
            b.Anchor = AnchorStyles.Left
            AddHandler b.Click, AddressOf OnBoxClick
            Return b
        End Function

        Private Sub OnBoxClick(sender As Object, e As EventArgs)
            Checked = (mStyle = eCheckBoxStyle.RadioButton) OrElse Not mChecked
            RaiseClick()
        End Sub
    End Class

    ' A caption label and an owner-drawn combo box; the combo box carries the item's Name.
    Public Class ComboBoxItem
        Inherits BaseItem

        Private ReadOnly mPanel As FlowLayoutPanel = NewFlow(FlowDirection.LeftToRight)
        Private ReadOnly mLabel As New Label
        Private ReadOnly mCombo As New ComboBox
        Private mCaption As String = ""

        Public Sub New()
            mLabel.AutoSize = True
            mLabel.Anchor = AnchorStyles.Left
            mLabel.UseMnemonic = False
            mLabel.Visible = False
            mCombo.DropDownStyle = ComboBoxStyle.DropDownList
            mCombo.DrawMode = DrawMode.OwnerDrawFixed
            mCombo.Anchor = AnchorStyles.Left
            AddHandler mCombo.DrawItem, AddressOf OnDrawItem
            mPanel.Controls.Add(mLabel)
            mPanel.Controls.Add(mCombo)
            SetItemControl(mPanel)
        End Sub

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = If(value, "")
                mLabel.Text = StripMarkup(mCaption)
                mLabel.Visible = mCaption.Length > 0
            End Set
        End Property

        Public Property AlwaysShowCaption As Boolean

        Public Property ComboWidth As Integer
            Get
                Return mCombo.Width
            End Get
            Set(value As Integer)
                mCombo.Width = value
            End Set
        End Property

        Public Property DropDownHeight As Integer
            Get
                Return mCombo.DropDownHeight
            End Get
            Set(value As Integer)
                mCombo.DropDownHeight = value
            End Set
        End Property

        Public Property DropDownWidth As Integer
            Get
                Return mCombo.DropDownWidth
            End Get
            Set(value As Integer)
                mCombo.DropDownWidth = value
            End Set
        End Property

        Public Property ItemHeight As Integer
            Get
                Return mCombo.ItemHeight
            End Get
            Set(value As Integer)
                mCombo.ItemHeight = value
            End Set
        End Property

        ' The inner ComboBox's own collection.
        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return mCombo.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return mCombo.SelectedIndex
            End Get
            Set(value As Integer)
                mCombo.SelectedIndex = value
            End Set
        End Property

        ' Whole item: caption and combo.
        Public ReadOnly Property Size As System.Drawing.Size
            Get
                Return mPanel.GetPreferredSize(System.Drawing.Size.Empty)
            End Get
        End Property

        Friend Overrides ReadOnly Property NameTarget As Control
            Get
                Return mCombo
            End Get
        End Property

        Friend Overrides Function TipControls() As Control()
            Return New Control() {mLabel, mCombo}
        End Function

        Friend Overrides Sub ShowText(t As String)
        End Sub

        ' Draws a ComboItem's image (scaled to the item height), then its text.
        Private Sub OnDrawItem(sender As Object, e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < mCombo.Items.Count Then
                Dim obj As Object = mCombo.Items(e.Index)
                Dim r As Rectangle = e.Bounds
                Dim ci As DevComponents.Editors.ComboItem = TryCast(obj, DevComponents.Editors.ComboItem)
                If ci IsNot Nothing AndAlso ci.Image IsNot Nothing Then
                    Dim h As Integer = Math.Max(1, r.Height - 2)
                    Dim w As Integer = If(ci.Image.Height > 0, ci.Image.Width * h \ ci.Image.Height, h)
                    e.Graphics.DrawImage(ci.Image, r.X + 1, r.Y + 1, w, h)
                    r = New Rectangle(r.X + w + 4, r.Y, Math.Max(0, r.Width - w - 4), r.Height)
                End If
                TextRenderer.DrawText(e.Graphics, Convert.ToString(obj), e.Font, r, e.ForeColor,
                    TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            e.DrawFocusRectangle()
        End Sub
    End Class

    ' A text label; Width 0 sizes it to the text.
    Public Class LabelItem
        Inherits BaseItem

        Private ReadOnly mLabel As New Label
        Private mWidth As Integer

        Public Sub New()
            mLabel.AutoSize = True
            mLabel.Anchor = AnchorStyles.Left
            mLabel.UseMnemonic = False
            SetItemControl(mLabel)
        End Sub

        Public Property PaddingLeft As Integer
            Get
                Return mLabel.Padding.Left
            End Get
            Set(value As Integer)
                mLabel.Padding = New Padding(value, 0, 0, 0)
                FitHeight()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mLabel.Font
            End Get
            Set(value As Font)
                mLabel.Font = value
                FitHeight()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mLabel.ForeColor
            End Get
            Set(value As Color)
                mLabel.ForeColor = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value
                mLabel.AutoSize = (value <= 0)
                If value > 0 Then mLabel.Width = value
                FitHeight()
            End Set
        End Property

        Friend Overrides Sub ShowText(t As String)
            mLabel.Text = t
            FitHeight()
        End Sub

        ' A fixed-width label still takes the height its text needs.
        Private Sub FitHeight()
            If Not mLabel.AutoSize Then mLabel.Height = mLabel.GetPreferredSize(New System.Drawing.Size(mLabel.Width, 0)).Height
        End Sub
    End Class

    ' Hosts any control as an item.
    Public Class ControlContainerItem
        Inherits BaseItem

        Public Property Control As Control
            Get
                Return ItemControl
            End Get
            Set(value As Control)
                SetItemControl(value)
            End Set
        End Property

        Public Property AllowItemResize As Boolean
        Public Property MenuVisibility As eMenuVisibility

        ' The hosted control keeps its own name, text and state.
        Friend Overrides ReadOnly Property OwnsControl As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace

Namespace DevComponents.Editors

    ' Combo entry with an image.
    Public Class ComboItem
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property TextLineAlignment As StringAlignment

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Namespace
