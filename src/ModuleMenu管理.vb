''' <summary>
''' Keeps one shared menu manager, a flag for whether its root menu form is open, and the active
''' menu form, and lets a nested caller swap these out and back. M管理系統.M管理load saves those fields
''' and ModuleAPI.hWnd, then installs a fresh Menu管理; M管理close closes that manager's root form if it
''' is open and puts the saved values back, so load must come first. Menu管理 owns a root FormMenu
''' whose open children form a chain, reached through 子formIsOpen and 子form. It shows that chain for
''' a base directory, remembers per base directory which subfolders were open, and rewrites the
''' chain's paths when a directory is renamed.
''' </summary>
Module ModuleMenu管理
    Public IsMenu基礎Open As Boolean = False
    Public ACTIVE_menu As FormMenu
    Public M管理 As New Menu管理
    Public Sub ACTIVE_menu_Activate()
        ' Brings the active menu forward only when one exists and it reports its edit input as
        ' open.
        If Not IsNothing(ACTIVE_menu) AndAlso ACTIVE_menu.fm編集入力isOpen Then
            ACTIVE_menu.Activate()
        End If
    End Sub

    Public Class M管理系統
        Private M管理保存 As Menu管理
        Private ACTIVE_menu保存 As FormMenu
        Private hWndSave As IntPtr
        Private IsMenu基礎OpenSave As Boolean

        Sub New()

        End Sub

        ''' <summary>
        ''' Until this runs the saved fields are empty, so calling M管理close first would set the
        ''' manager and active menu to Nothing.
        ''' </summary>
        Public Sub M管理load()
            Me.hWndSave = ModuleAPI.hWnd
            Me.ACTIVE_menu保存 = ModuleMenu管理.ACTIVE_menu
            Me.M管理保存 = ModuleMenu管理.M管理
            Me.IsMenu基礎OpenSave = ModuleMenu管理.IsMenu基礎Open
            ModuleMenu管理.M管理 = New Menu管理
            ModuleMenu管理.IsMenu基礎Open = False
        End Sub

        Public Sub M管理close()
            If ModuleMenu管理.IsMenu基礎Open Then
                ModuleMenu管理.M管理.Form_menu基礎.Close()
            End If
            ModuleMenu管理.M管理 = Nothing
            ModuleMenu管理.M管理 = Me.M管理保存
            ModuleMenu管理.IsMenu基礎Open = Me.IsMenu基礎OpenSave
            ModuleMenu管理.ACTIVE_menu = Me.ACTIVE_menu保存
            ModuleAPI.hWnd = Me.hWndSave
        End Sub

    End Class

    Public Class Menu管理
        Public Form_menu基礎 As FormMenu
        Private 基地dirSave As String = ""
        Private P別Folder As New Dictionary(Of String, String)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The chain is made fully transparent and the cursor position saved before any form is
        ''' opened or rebuilt, and the cursor is put back afterwards. The stored chain is saved and
        ''' rebuilt only when the base directory differs from the last one used.
        ''' </summary>
        Public Sub Menuアクティブ化(ByVal 基地dir As String)
            Me.setOpacity(0)
            Dim カーソル位置保存 As System.Drawing.Point = Cursor.Position
            If Not IsMenu基礎Open Then
                Me.openMenu基礎()
            End If
            If Me.基地dirSave <> 基地dir Then
                Me.P別fol_保存()
                Me.基地dirSave = 基地dir
                Me.P別fol_再現()
            End If
            Module1.マウスカーソル位置指定(カーソル位置保存)
            Me.最も子孫formをACTIVE_menuにする()
        End Sub

        ''' <summary>
        ''' Shown while Visible is False. Clearing the saved base directory makes the next call to
        ''' Menuアクティブ化 with any non-empty directory rebuild the chain.
        ''' </summary>
        Public Sub openMenu基礎()
            ModuleMenu管理.IsMenu基礎Open = True
            Me.Form_menu基礎 = New FormMenu()
            ModuleMenu管理.ACTIVE_menu = Me.Form_menu基礎
            Me.Form_menu基礎.Visible = False
            Me.Form_menu基礎.Show()
            Me.基地dirSave = ""
        End Sub

        ''' <summary>
        ''' Does nothing while the root form is closed; otherwise sets every form from the root down
        ''' to the deepest open child.
        ''' </summary>
        Public Sub setOpacity(ByVal o As Single)
            If Not IsMenu基礎Open Then Exit Sub
            Dim fm As FormMenu = Me.Form_menu基礎
            Do
                fm.Opacity = o
                If Not fm.子formIsOpen Then Exit Do
                fm = fm.子form
            Loop
        End Sub

        ''' <summary>
        ''' The last form in the open chain becomes ACTIVE_menu, is placed at the mouse position and
        ''' is activated.
        ''' </summary>
        Private Sub 最も子孫formをACTIVE_menuにする()
            If Not IsMenu基礎Open Then Exit Sub
            Dim fm As FormMenu = Me.Form_menu基礎
            Do
                If Not fm.子formIsOpen Then
                    ModuleMenu管理.ACTIVE_menu = fm
                    ModuleMenu管理.ACTIVE_menu.Form達をマウス位置に配置する()
                    ModuleMenu管理.ACTIVE_menu.Activate()
                    Exit Do
                Else
                    fm = fm.子form
                End If
            Loop
        End Sub

        ''' <summary>
        ''' Each form's display and base paths are passed through getNewPath, from the root down the
        ''' open chain.
        ''' </summary>
        Public Sub DirRename時の処理(ByVal oldDir As String, ByVal newDir As String)
            Dim 所属変更 As New Module1.Path所属変更(oldDir, newDir)
            If Not IsMenu基礎Open Then Exit Sub
            Dim fm As FormMenu = Me.Form_menu基礎
            Do
                With fm
                    .表示Dir = 所属変更.getNewPath(.表示Dir)
                    .P基地Dir = 所属変更.getNewPath(.P基地Dir)
                    If Not .子formIsOpen Then Exit Do
                    fm = fm.子form
                End With
            Loop
        End Sub


        ''' <summary>
        ''' Stores the open subfolder chain under the base-relative form of the previous base
        ''' directory. For children A then B the value is "A&lt;Tab&gt;B&lt;Tab&gt;". With no open
        ''' child the entry is removed instead.
        ''' </summary>
        Public Sub P別fol_保存()
            Dim fm As FormMenu = Me.Form_menu基礎

            Dim 基本表示Dir As String = Module1.Path基本相対化(ModuleMenu管理.ACTIVE_menu.表示Dir)
            Dim 基本親fol As String = Module1.Path基本相対化(Me.基地dirSave)
            Dim B位置情報 As New System.Text.StringBuilder
            Dim sub_pathSave As String = ""
            Do
                sub_pathSave = fm.子表示path()
                If sub_pathSave = "" Then Exit Do

                B位置情報.Append(Module1.Path基本相対化(sub_pathSave) & vbTab)
                fm = fm.子form
            Loop
            Dim 位置情報 As String = B位置情報.ToString()

            If 位置情報 = "" Then
                Me.P別Folder.Remove(基本親fol)
            Else
                Me.P別Folder(基本親fol) = 位置情報
            End If
        End Sub

        ''' <summary>
        ''' The root is reloaded for the base directory even when nothing is stored. Because each
        ''' saved entry ends in a tab, Split gives one extra empty element, so the loop stops at
        ''' Length - 2: "A&lt;Tab&gt;B&lt;Tab&gt;" splits into A, B and "", and the loop opens only
        ''' A and B.
        ''' </summary>
        Public Sub P別fol_再現()
            Dim 基本親fol As String = Module1.Path基本相対化(Me.基地dirSave)

            Dim 位置情報 As String
            If Me.P別Folder.ContainsKey(基本親fol) Then
                位置情報 = Me.P別Folder(基本親fol)
            Else
                位置情報 = ""
            End If

            Me.Form_menu基礎.初期的読込(Me.基地dirSave)
            Dim fols() As String = Split(位置情報, vbTab)

            If 位置情報 = "" Then Exit Sub

            Dim fm As FormMenu = Me.Form_menu基礎
            For i As Integer = 0 To fols.Length - 2
                Dim sub_dir As String = Module1.Path基本絶対化(fols(i))
                ' The flag is True only when the restored folder equals Module1.基本Dir.
                Dim isLastOnly As Boolean = sub_dir = Module1.基本Dir
                fm.新窓フォルダ(sub_dir, True, isLastOnly)
                fm = fm.子form
            Next
        End Sub


    End Class

End Module
