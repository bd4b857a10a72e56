Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic
Imports System.IO


''' <summary>
''' Holds per-form hotkey bindings, keyed by the string form of their Keys value, and can save them
''' to a binary file named after the form. On construction it records the shortcuts already used by
''' the form's menus, so IsHotKeyAssigned can reject conflicts. EnforceHotKeysOnForm then rebuilds a
''' "Hot Keys" menu from the bindings. Fields marked NonSerialized (form, menu strip, menu item,
''' used keys) come back as Nothing after DeserializeHKM, and Shared fields are never written.
''' EnforceHotKeysOnForm restores the form and menu references; AlreadyUsedHotKeys is only refilled
''' by assigning the property.
''' </summary>
<Serializable()> _
Public Class HotkeyManager

   ''' <summary>
   ''' One formatter instance is shared by every save and load call in the process.
   ''' </summary>
   Private Shared _BFormatter As New BinaryFormatter
   ''' <summary>
   ''' Base directory ending in a backslash; file names are built by appending the form's Name plus
   ''' ".hkm", so forms with equal names share a file.
   ''' </summary>
   Private Shared _SerializationFolder As String

   Private _ValidKeys() As Keys 'The accepted keys in the application
   <NonSerialized()> _
   Private _AlreadyUsedHotKeys() As Keys 'Keys that are already used

   ''' <summary>
   ''' Keys are the Keys.ToString text of the binding's KeyValue, e.g. Ctrl+S is stored as "S,
   ''' Control"; AddHotKey, RemoveHotKey and IsHotKeyAssigned all rely on this same string form.
   ''' </summary>
   Private _UserDefinedHotKeys As New Generic.Dictionary(Of Object, KeyCombination)
   <NonSerialized()> _
   Private _ParentForm As Form
   ''' <summary>
   ''' Shared list of Ctrl shortcuts treated as reserved, filled once by the shared constructor.
   ''' </summary>
   Private Shared _windowsKeys() As System.Windows.Forms.Keys
   <NonSerialized()> _
   Private _theMenuStrip As MenuStrip
   <NonSerialized()> _
   Private _HotKeyToolStripItem As ToolStripItem


   Shared Sub New()
      _SerializationFolder = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataIXSARIXUser & "\Data\"

      InitWindowsKeys()
   End Sub

   Public Sub New(ByVal theForm As Form, ByVal pValidKeys() As Keys)
      ValidKeys = pValidKeys

      ParentForm = theForm

      ' Must run after the form is known: it scans that form's menus to fill _AlreadyUsedHotKeys.
      DetectAlreadyAssignedKeys(theForm)
   End Sub


   Public Property ParentForm() As Form
      Get
         Return _ParentForm
      End Get
      Set(ByVal value As Form)
         _ParentForm = value
      End Set
   End Property

   Public Property AlreadyUsedHotKeys() As Keys()
      Get
         Return _AlreadyUsedHotKeys
      End Get
      Set(ByVal value() As Keys)
         _AlreadyUsedHotKeys = value
      End Set
   End Property

   Public Property ValidKeys() As Keys()
      Get
         Return _ValidKeys
      End Get
      Set(ByVal value() As Keys)
         _ValidKeys = value
      End Set
   End Property

   Public Shared Property WindowsKeys() As Keys()
      Get
         Return _windowsKeys
      End Get
      Private Set(ByVal value() As Keys)
         _windowsKeys = value
      End Set
   End Property

   Public Property UserDefinedHotKeys() As Generic.Dictionary(Of Object, KeyCombination)
      Get
         Return _UserDefinedHotKeys
      End Get
      Set(ByVal value As Generic.Dictionary(Of Object, KeyCombination))
         _UserDefinedHotKeys = value
      End Set
   End Property


   ''' <summary>
   ''' Returns False for a Nothing manager (the function's default value), a manager without a
   ''' parent form, or any I/O or serialization failure.
   ''' </summary>
   Public Shared Function SerializeHKM(ByVal theHKM As HotkeyManager) As Boolean
      If theHKM IsNot Nothing Then
         Dim File As FileStream = Nothing
         If theHKM._ParentForm Is Nothing Then
            Return False
         End If

         Try
            ' Writing goes to a ".tmp" file first so a failed serialization leaves any earlier
            ' ".hkm" file untouched.
            File = IO.File.Create(_SerializationFolder & theHKM._ParentForm.Name & ".hkm.tmp")

         Catch ex As Exception
            Return False
         End Try

         Try
            _BFormatter.Serialize(CType(File, Stream), theHKM)
         Catch ex As Exception
            Return False
         Finally
            ' Runs even when Serialize throws, so the temp file handle is released before
            ' returning False.
            File.Close()
         End Try

         Try
            Dim theFileName As String = _SerializationFolder & theHKM._ParentForm.Name & ".hkm"
            ' File.Replace needs an existing destination, so the first save moves the temp file
            ' into place instead.
            If IO.File.Exists(theFileName) Then IO.File.Replace(theFileName & ".tmp", theFileName, Nothing) Else IO.File.Move(theFileName & ".tmp", theFileName)
         Catch ex As Exception
            Return False
         End Try

         Return True
      End If


   End Function
   ''' <summary>
   ''' Returns Nothing when the file is missing, cannot be opened or does not deserialize to a
   ''' HotkeyManager; the caller must then build a new manager.
   ''' </summary>
   Public Shared Function DeserializeHKM(ByVal theFormName As String) As HotkeyManager
      Dim theFileName As String = _SerializationFolder & theFormName & ".hkm"
      Dim theFILE As FileStream = Nothing
      Dim theHKM As HotkeyManager = Nothing

      If System.IO.File.Exists(theFileName) Then
         Try
            theFILE = New FileStream(theFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
         Catch ex As Exception
            Return Nothing
         End Try

         Try
            ' The result has no parent form, menu references or used-key list until
            ' EnforceHotKeysOnForm or the properties set them again.
            theHKM = CType(_BFormatter.Deserialize(CType(theFILE, Stream)), HotkeyManager)

            Return theHKM
         Catch ex As Exception
            theHKM = Nothing
         Finally
            theFILE.Close()
         End Try
      Else
         theHKM = Nothing
      End If

      Return theHKM
   End Function

   ''' <summary>
   ''' Any deletion error is swallowed, and a Nothing name does nothing.
   ''' </summary>
   Public Shared Sub DeleteHKMSerialization(ByVal theFormName As String)
      Try
         If theFormName IsNot Nothing Then
            IO.File.Delete(_SerializationFolder & theFormName & ".hkm")
         End If

      Catch ex As Exception

      End Try

   End Sub

   ''' <summary>
   ''' Rebuilds the "Hot Keys" drop-down from the bindings, wiring every item to theMenuHandler.
   ''' Returns False when the form is Nothing, the control scan yields Nothing, or no MenuStrip was
   ''' ever found.
   ''' </summary>
   Public Function EnforceHotKeysOnForm(ByVal theForm As Form, ByVal theMenuHandler As System.EventHandler) As Boolean
      Dim theList As ArrayList
      Dim theMenuStripControl As System.Windows.Forms.Control

      If theForm Is Nothing Then
         Return False
      Else
         _ParentForm = theForm
      End If

      theList = getAllControlsOnForm(theForm)
      If theList Is Nothing Then
         Return False
      End If

      ' Only an exact MenuStrip type matches, and the first one found wins; if none is found, an
      ' earlier _theMenuStrip is kept.
      For Each theMenuStripControl In theList
         If theMenuStripControl.GetType() Is GetType(System.Windows.Forms.MenuStrip) Then
            _theMenuStrip = CType(theMenuStripControl, System.Windows.Forms.MenuStrip)
            Exit For
         End If
      Next

      ' The top-level "Hot Keys" item is added once per instance; later calls reuse it and only
      ' refill its drop-down.
      If _HotKeyToolStripItem Is Nothing Then
         If _theMenuStrip Is Nothing Then
            Return False
         End If
         With _theMenuStrip
            _HotKeyToolStripItem = .Items.Add("Hot Keys")
         End With
      End If

      Try
         ' Clearing first keeps repeated calls from duplicating entries.
         CType(_HotKeyToolStripItem, System.Windows.Forms.ToolStripMenuItem).DropDownItems.Clear()
      Catch ex As Exception

      End Try



      Dim theDictEnum As Generic.Dictionary(Of Object, KeyCombination).Enumerator = _UserDefinedHotKeys.GetEnumerator
      Try
         While (theDictEnum.MoveNext)
            Dim theDictValue As Generic.KeyValuePair(Of Object, KeyCombination) = theDictEnum.Current


            ' Each binding's Tag must cast to LinkNode, since its Text replaces the dictionary key
            ' as the caption. The dictionary key becomes the item's Name.
            Dim item As New System.Windows.Forms.ToolStripMenuItem(theDictValue.Key.ToString, Nothing, theMenuHandler, theDictValue.Value.KeyValue)
            item.Tag = theDictValue.Value.Tag
            item.Text = CType(item.Tag, LinkNode).Text
            ' Mono's ToolStripMenuItem constructor drops the shortcut argument: set it again before the item is added.
            item.ShortcutKeys = theDictValue.Value.KeyValue

            CType(_HotKeyToolStripItem, System.Windows.Forms.ToolStripMenuItem).DropDownItems.Add(item)

         End While
      Finally
         theDictEnum.Dispose()

      End Try

      If theForm IsNot Nothing Then
         theForm.Activate()
      End If

      Return True
   End Function

   Public Sub ResetHotKeys()
      _UserDefinedHotKeys.Clear()
   End Sub

   ''' <summary>
   ''' At most one earlier binding for the same target is removed first. A MacroNode tag matches on
   ''' trimmed Text, a LinkNode tag on MasterFileID, and only exact types are compared. HotKey.Tag
   ''' must cast to LinkNode.
   ''' </summary>
   Public Sub AddHotKey(ByVal HotKey As KeyCombination)
      'Make sure that the Node AND Key combination don't already exist before adding
      Dim DictEnum As Generic.Dictionary(Of Object, KeyCombination).Enumerator = _UserDefinedHotKeys.GetEnumerator
      Try
         While (DictEnum.MoveNext)
            Dim DictValue As Generic.KeyValuePair(Of Object, KeyCombination) = DictEnum.Current

            If DictValue.Value.Tag IsNot Nothing Then
               If DictValue.Value.Tag.GetType Is GetType(MacroNode) Then

                  If Trim(CType(DictValue.Value.Tag, MacroNode).Text) <> Trim(CType(HotKey.Tag, LinkNode).Text) Then
                     Continue While
                  End If


                  ' Leaving the loop straight after Remove avoids calling MoveNext on an
                  ' enumerator invalidated by the change.
                  _UserDefinedHotKeys.Remove(DictValue.Key)

                  Exit While
               Else
                  If DictValue.Value.Tag.GetType Is GetType(LinkNode) Then
                     If CType(DictValue.Value.Tag, LinkNode).MasterFileID = CType(HotKey.Tag, LinkNode).MasterFileID Then

                        _UserDefinedHotKeys.Remove(DictValue.Key)

                        Exit While


                     End If
                  End If
               End If
            End If
         End While
      Finally
         DictEnum.Dispose()

      End Try

      Try
         ' If another target already uses this key combination, Add throws and is ignored, so the
         ' earlier binding stays and the new one is dropped.
         _UserDefinedHotKeys.Add(HotKey.KeyValue.ToString, HotKey)
      Catch ex As Exception

      End Try


   End Sub

   ''' <summary>
   ''' Removes by key combination only; a binding with other keys but the same target is left.
   ''' </summary>
   Public Sub RemoveHotKey(ByVal HotKey As KeyCombination)
      Try
         If _UserDefinedHotKeys Is Nothing Then
            Exit Sub
         Else
            If _UserDefinedHotKeys.ContainsKey(HotKey.KeyValue.ToString) Then
               _UserDefinedHotKeys.Remove(HotKey.KeyValue.ToString)
            End If
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Menu shortcuts found at construction are checked first, then user bindings. For a user
   ''' binding, alreadyUsedText gets the bound LinkNode's Text when the tag casts. A key matching
   ''' neither is reported as False, also when the dictionary is Nothing.
   ''' </summary>
   Public Function IsHotKeyAssigned(ByVal theKey As Keys, Optional ByRef alreadyUsedText As String = "") As Boolean
      '' CHECK FOR REGULAR AND OTHER APPLICATION HOT KEYS
      If _AlreadyUsedHotKeys IsNot Nothing Then
         If Array.IndexOf(_AlreadyUsedHotKeys, theKey) >= 0 Then
            Return True
         Else
            If _UserDefinedHotKeys IsNot Nothing Then
               If _UserDefinedHotKeys.ContainsKey(theKey.ToString()) Then
                  Try
                     Dim linkNode As LinkNode = CType(_UserDefinedHotKeys.Item(CType(theKey.ToString, Object)).Tag, LinkNode)
                     alreadyUsedText = linkNode.Text
                  Catch ex As Exception

                  End Try

                  Return True
               Else
                  Return False
               End If

            End If
         End If
      Else
         '' CHECK FOR USER DEFINED HOT KEYS
         If _UserDefinedHotKeys IsNot Nothing Then
            ' Reached when the used-key list is Nothing, as after DeserializeHKM.
            If _UserDefinedHotKeys.ContainsKey(theKey.ToString()) Then
               Try
                  Dim linkNode As LinkNode = CType(_UserDefinedHotKeys.Item(CType(theKey.ToString, Object)).Tag, LinkNode)
                  alreadyUsedText = linkNode.Text
               Catch ex As Exception

               End Try

               Return True
            End If
         Else
            Return False
         End If
      End If
   End Function

   ''' <summary>
   ''' Matches only the exact combined values, e.g. Ctrl+C; C alone or Ctrl+Shift+C is not found and
   ''' the result is False.
   ''' </summary>
   Public Function IsWindowsKey(ByVal theKey As Keys) As Boolean
      If Array.IndexOf(WindowsKeys, theKey) >= 0 Then
         Return True
      End If
   End Function


   Private Shared Function getAllMenuItemsOnForm(ByVal theForm As Form) As ArrayList
      Dim theControls As ArrayList = getAllControlsOnForm(theForm)
      Dim theArray As New ArrayList

      For Each C As Control In theControls
         If C.GetType Is GetType(MenuStrip) Then
            theArray.AddRange(GetAllMenuItemsOnMenuStrip(CType(C, MenuStrip), True))
         End If
      Next

      Return theArray
   End Function

   ''' <summary>
   ''' Each top-level item gets its own fresh list, which AddRange copies into the static list
   ''' before the next item resets it.
   ''' </summary>
   Private Shared Function GetAllMenuItemsOnMenuStrip(ByVal theMenuStrip As MenuStrip, ByVal reset As Boolean) As ArrayList
      Static theArray As New ArrayList

      If reset Then
         theArray = New ArrayList
      End If

      For Each ToolStripItem As ToolStripItem In theMenuStrip.Items
         theArray.AddRange(GetAllMenuItemsOnToolStripItem(ToolStripItem, True))
      Next

      Return theArray
   End Function

   ''' <summary>
   ''' Collects every ToolStripMenuItem below the given item at any depth, but not the item itself.
   ''' The top-level item must be a ToolStripMenuItem, or the cast throws.
   ''' </summary>
   Private Shared Function GetAllMenuItemsOnToolStripItem(ByVal theToolStripItem As ToolStripItem, ByVal reset As Boolean) As ArrayList
      Static theArray As New ArrayList

      If reset Then
         theArray = New ArrayList
      End If

      Dim theToolStripMenuItem As ToolStripMenuItem = CType(theToolStripItem, System.Windows.Forms.ToolStripMenuItem)
      For Each ToolStripItem As ToolStripItem In theToolStripMenuItem.DropDownItems
         Dim theToolStripMenuItem2 As ToolStripMenuItem = TryCast(ToolStripItem, ToolStripMenuItem)
         If theToolStripMenuItem2 IsNot Nothing Then
            If theToolStripMenuItem2.DropDownItems.Count = 0 Then
               theArray.Add(theToolStripMenuItem2)
            Else
               theArray.Add(theToolStripMenuItem2)
               ' The return value is ignored on purpose: with reset False the recursion adds into
               ' the same static list the outer call returns.
               GetAllMenuItemsOnToolStripItem(theToolStripMenuItem2, False)
            End If
         End If
      Next

      Return theArray
   End Function



   Private Shared Sub InitWindowsKeys()
      Dim i As Integer
      Dim SomeKeys() As Keys = {Keys.A, Keys.C, Keys.P, Keys.V, Keys.X, Keys.Z}
      For i = 0 To SomeKeys.Length - 1
         Dim theKey As Keys
         ' Six combinations result: Ctrl+A, Ctrl+C, Ctrl+P, Ctrl+V, Ctrl+X and Ctrl+Z.
         theKey = SomeKeys(i) Or Keys.Control
         ReDim Preserve WindowsKeys(i)
         WindowsKeys(i) = theKey
      Next
   End Sub


   Private Sub DetectAlreadyAssignedKeys(ByVal theForm As Form)
      Dim j As Integer = 0
      Dim theArray As ArrayList = getAllMenuItemsOnForm(theForm)
      ' Starts with one Keys.None slot; it is overwritten when the first shortcut is found, so a
      ' form without shortcuts leaves a one-element array holding Keys.None.
      ReDim _AlreadyUsedHotKeys(0)

      For Each MenuItem As System.Windows.Forms.ToolStripMenuItem In theArray
         If MenuItem.ShortcutKeys = Keys.None Then
            Continue For
         End If

         ReDim Preserve _AlreadyUsedHotKeys(j)
         _AlreadyUsedHotKeys(j) = MenuItem.ShortcutKeys
         j += 1
      Next
   End Sub


   ''' <summary>
   ''' Turns a key value into text such as "Ctrl+Shift+S", taking the modifier part from the bits
   ''' above the low 16.
   ''' </summary>
   Public Function KeysToString(ByVal k As System.Windows.Forms.Keys) As String
      Dim StringArray() As String = {"Shift", "Ctrl", _
                                     "Ctrl+Shift", "Alt", _
                                     "Shift+Alt", "Ctrl+Alt", _
                                     "Ctrl+Shift+Alt"}

      Dim m As Integer = 65536
      ' Shift, Control and Alt are 65536, 131072 and 262144, so p is 1 to 7 for their
      ' combinations. Ctrl+S is 131072 + 83 = 131155, giving p = 2, "Ctrl" from the array and
      ' leftover 83, "S". A p outside 1 to 7 makes the indexing throw, and the result is Nothing.
      Dim p As Integer = CInt(k) \ m

      Dim leftoverKey As Keys = Keys.None

      Dim theConstructedKeyString As String = Nothing

      Try
         If p <= 0 Then
            theConstructedKeyString = k.ToString
         Else
            leftoverKey = CType(k - m * p, Keys)
            theConstructedKeyString = StringArray(p - 1) & "+" & leftoverKey.ToString
         End If

      Catch ex As Exception

      End Try

      Return theConstructedKeyString
   End Function

End Class
