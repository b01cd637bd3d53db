<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' None of these fields is declared WithEvents. A Handles clause can't name them, so their
    ''' Click and other events can only be wired with AddHandler, and removed with RemoveHandler.
    ''' </summary>
    Private MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A field that nothing has assigned yet holds Nothing. Reading Text, Enabled or any other
    ''' member through it before the item exists throws NullReferenceException, so code that may run
    ''' early should first test the field with IsNot Nothing.
    ''' </summary>
    Private MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separator's place on its strip follows its position in the owning Items collection. The
    ''' number in the field name and this order of declaration don't decide it.
    ''' </summary>
    Private Separator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Private limits these names to code inside MDIForm1. Another form can reach one of these
    ''' items only through a reference this form hands out, or by looking it up in a strip's Items
    ''' or an item's DropDownItems by index or Name.
    ''' </summary>
    Private MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripItem belongs to at most one collection at a time. If an item already in one
    ''' strip's Items or one item's DropDownItems is added to a second collection, it moves out of
    ''' the first, so one field can't show its item in two menus at once.
    ''' </summary>
    Private MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' On a menu item, a single ampersand before a letter in Text marks that letter as the access
    ''' key, and two ampersands show one literal ampersand. Changing Text at run time moves the
    ''' access key with it.
    ''' </summary>
    Private MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem8 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Visible on a ToolStripItem reads False whenever its owner isn't shown, even if the item
    ''' itself was set visible. An item inside a closed drop-down is one such case. Available
    ''' reports the item's own setting, so read Available to learn its intended state.
    ''' </summary>
    Private MenuItem9 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripButton is a ToolStripItem, not a Control. It is reached through ToolStrip1.Items
    ''' and never through the form's Controls collection.
    ''' </summary>
    Private ToolButton1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripSeparator can't be selected, so arrow-key navigation skips it and a user can't
    ''' click it. On a horizontal ToolStrip it draws as a vertical bar, and in a drop-down it draws
    ''' as a horizontal line.
    ''' </summary>
    Private Separator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' With CheckOnClick left False, a click doesn't change Checked, so code that wants a toggle
    ''' must flip Checked itself. With CheckOnClick set to True, each click inverts Checked, and
    ''' CheckedChanged fires for that change as it does for changes made in code.
    ''' </summary>
    Private ToolButton2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolTip attaches tips to controls only. Items on ToolStrip1, MenuStrip1 and StatusStrip1
    ''' show their tips through their own ToolTipText, not through this component.
    ''' </summary>
    Private ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A ToolStripStatusLabel is a ToolStripItem, not a Control. It never appears in the form's
    ''' Controls collection, so code that walks Controls won't find it.
    ''' </summary>
    Private StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' StatusStrip1 holds the status labels. A label declared here only shows when it is added to
    ''' this strip's Items.
    ''' </summary>
    Private StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' ShowItemToolTips on a strip decides whether any item's ToolTipText appears at all. It
    ''' defaults to True on a ToolStrip but to False on a MenuStrip and a StatusStrip, so a tip set
    ''' on a menu item or status label stays hidden until its strip turns the property on.
    ''' </summary>
    Private ToolButton3 As System.Windows.Forms.ToolStripButton
    Private ToolButton4 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ToolStrip1 holds the toolbar buttons. A button declared here only shows when it is added to
    ''' this strip's Items.
    ''' </summary>
    Private ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Setting Enabled to False greys the button and stops the mouse and keyboard from raising
    ''' Click, but the button keeps its place on the strip. Setting Available to False instead takes
    ''' it out of the layout, and the items after it close up.
    ''' </summary>
    Private ToolButton5 As System.Windows.Forms.ToolStripButton
    Private ToolButton6 As System.Windows.Forms.ToolStripButton
    Private Separator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' When a menu item that has DropDownItems is disabled, its drop-down no longer opens. None of
    ''' the items beneath it can then be clicked through the menu, whatever their own Enabled values
    ''' are.
    ''' </summary>
    Private MenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private Separator4 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private Separator5 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem14 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' PerformClick raises Click from code only while the item is enabled and available. Calling it
    ''' on a disabled or unavailable item does nothing, so it can't be used to bypass the state the
    ''' menu shows.
    ''' </summary>
    Private MenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Private Separator6 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem18 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' MenuStrip1 is the strip that holds the menu items. Menu items declared here only appear when
    ''' they are added to it or to another item's DropDownItems.
    ''' </summary>
    Private MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Checked on a menu item draws a check mark beside its text, or a frame around its Image if it
    ''' has one. CheckOnClick makes each click invert that state, and CheckedChanged fires for every
    ''' change, whether a click or code made it.
    ''' </summary>
    Private MenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Private Separator7 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Spring set to True makes a status label take the width left over on its StatusStrip, shared
    ''' among all springing labels. It works only while the strip keeps its default table layout. On
    ''' a plain ToolStrip it has no effect.
    ''' </summary>
    Private StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Private MenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Private Separator8 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem30 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' An item inside some DropDownItems has as its Owner the drop-down that shows it, not
    ''' MenuStrip1. Code that climbs from a nested item to its top-level menu must follow OwnerItem,
    ''' one level at a time, until OwnerItem is Nothing.
    ''' </summary>
    Private MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Private Separator9 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem43 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separator added directly to MenuStrip1.Items sits on the menu bar itself, while one added
    ''' to a menu item's DropDownItems draws inside that drop-down. The collection it joins decides
    ''' which of the two looks it gets.
    ''' </summary>
    Private Separator10 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem55 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem56 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem57 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem58 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem59 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem60 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The field name and the item's Name property are separate. Items.Find and ContainsKey search
    ''' by Name, so a lookup by the string "MenuItem120" succeeds only if Name holds that exact
    ''' text. Find also searches drop-downs only when its second argument is True.
    ''' </summary>
    Private MenuItem61 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem62 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem63 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem64 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem65 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem66 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem67 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem68 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem69 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem71 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem72 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem73 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem74 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem75 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem76 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem77 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem78 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem79 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem80 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem81 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A status label is painted by StatusStrip1, which is a control bound to the thread that
    ''' created the form. A worker thread that wants to change the label's Text must marshal the
    ''' change through the form's Invoke or BeginInvoke rather than set it directly.
    ''' </summary>
    Private StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Private StatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Disposing a strip disposes the items in its Items collection, and a menu item disposes its
    ''' own drop-down along with the items in it. An item held in one of these fields but never
    ''' added anywhere isn't reached that way, so it stays undisposed unless code disposes it.
    ''' </summary>
    Private MenuItem82 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem83 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem84 As System.Windows.Forms.ToolStripMenuItem
    Private Separator11 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem85 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem86 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem87 As System.Windows.Forms.ToolStripMenuItem
    Private Separator12 As System.Windows.Forms.ToolStripSeparator
    Private Separator13 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ShowShortcutKeys only decides whether an item's ShortcutKeys combination is drawn beside its
    ''' text. It doesn't switch the shortcut itself on or off, and ShortcutKeyDisplayString replaces
    ''' the drawn text without changing which keys trigger the item.
    ''' </summary>
    Private MenuItem88 As System.Windows.Forms.ToolStripMenuItem
    Private Separator14 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem89 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem90 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem91 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem92 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem93 As System.Windows.Forms.ToolStripMenuItem
    Private Separator15 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem94 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem95 As System.Windows.Forms.ToolStripMenuItem
    Private Separator16 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem96 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem97 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem98 As System.Windows.Forms.ToolStripMenuItem
    Private Separator17 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem99 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DropDownOpening is raised just before a menu item's drop-down appears. Handlers that enable,
    ''' check or fill child items there see them in their new state on every opening, whereas
    ''' changes made only once at load time can go stale.
    ''' </summary>
    Private MenuItem100 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem101 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem102 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem103 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem104 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem105 As System.Windows.Forms.ToolStripMenuItem
    Private Separator18 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem106 As System.Windows.Forms.ToolStripMenuItem
    Private Separator19 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem107 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem108 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem109 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem110 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem111 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem112 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem113 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem114 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem115 As System.Windows.Forms.ToolStripMenuItem
    Private Separator20 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem116 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem117 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem118 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem119 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem120 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem121 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem122 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem123 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem124 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem125 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Suppose this form is an MDI container and MenuStrip1 is its MainMenuStrip. Then the menu
    ''' strips of child forms merge into it according to each child item's MergeAction and
    ''' MergeIndex, so an active child can add, replace or remove items here until the merge is
    ''' reverted.
    ''' </summary>
    Private MenuItem126 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem127 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem128 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem129 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem130 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem131 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem132 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem133 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem134 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem135 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem136 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem137 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem138 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem139 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem140 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem141 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem142 As System.Windows.Forms.ToolStripMenuItem
    Private Separator21 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem143 As System.Windows.Forms.ToolStripMenuItem
    Private Separator22 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem144 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem145 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem146 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem147 As System.Windows.Forms.ToolStripMenuItem
    Private Separator23 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem148 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem149 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem150 As System.Windows.Forms.ToolStripMenuItem
    Private Separator24 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem151 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem152 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Image and Text together follow DisplayStyle. An item set to show only text ignores an
    ''' assigned Image, and one set to show only an image hides its Text, although Text still serves
    ''' for the access key and accessibility.
    ''' </summary>
    Private MenuItem153 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem154 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem155 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem156 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem157 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem158 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem159 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem160 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem161 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem162 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem163 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem164 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem165 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem166 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem167 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem168 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem169 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem170 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem171 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem172 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem173 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem174 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem175 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem176 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem177 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem178 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem179 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem180 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem181 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem182 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem183 As System.Windows.Forms.ToolStripMenuItem
    Private Separator25 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A menu item assigned to a MenuStrip's MdiWindowListItem gets one extra entry in its
    ''' drop-down for each open MDI child. The framework adds and removes these entries, so that
    ''' drop-down's item count changes as child windows open and close.
    ''' </summary>
    Private MenuItem184 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem185 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem186 As System.Windows.Forms.ToolStripMenuItem
    Private Separator26 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem187 As System.Windows.Forms.ToolStripMenuItem
    Private Separator27 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem188 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem189 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem190 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem191 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem192 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem193 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem194 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem195 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem196 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem197 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem198 As System.Windows.Forms.ToolStripMenuItem
    Private Separator28 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem199 As System.Windows.Forms.ToolStripMenuItem
    Private Separator29 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Removing an item from its collection takes it off screen but doesn't dispose it, and the
    ''' field still refers to it. The same item can be added back later with its Text, Checked and
    ''' handlers unchanged.
    ''' </summary>
    Private Separator30 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem200 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem201 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem202 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem203 As System.Windows.Forms.ToolStripMenuItem
    Private Separator31 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem204 As System.Windows.Forms.ToolStripMenuItem
    Private Separator32 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem205 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem206 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem207 As System.Windows.Forms.ToolStripMenuItem
    Private Separator33 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem208 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem209 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem210 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem211 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem212 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem213 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Click on a menu item that has DropDownItems is raised when the user clicks it, even though
    ''' clicking it also opens its drop-down. A handler attached to such a parent runs alongside the
    ''' opening and shouldn't assume a leaf command was chosen.
    ''' </summary>
    Private MenuItem214 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem215 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem216 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem217 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem218 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem219 As System.Windows.Forms.ToolStripMenuItem
    Private Separator34 As System.Windows.Forms.ToolStripSeparator
    Private MenuItem220 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem221 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem222 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem223 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem224 As System.Windows.Forms.ToolStripMenuItem
    Private MenuItem225 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Tag on any of these items holds any object and isn't read by the strip itself. It is Nothing
    ''' until assigned, so a handler that recovers data from sender's Tag must cast with TryCast and
    ''' test for Nothing.
    ''' </summary>
    Private MenuItem226 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Boolean field starts as False until something assigns it, so any code that reads it first
    ''' sees False.
    ''' </summary>
    Private stateFlag As Boolean
    ''' <summary>
    ''' An Integer field starts at 0 until something assigns it, so any code that reads it first
    ''' sees 0.
    ''' </summary>
    Private stateValue As Integer
End Class
