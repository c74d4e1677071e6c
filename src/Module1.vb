Imports System

Module Module1

    Sub Main()
        CreateShortcutOnDesktop()
    End Sub

    Sub CreateShortcutOnDesktop()
        ' Late-bound COM object, so this only compiles with Option Strict Off.
        Dim objshell
        objshell = CreateObject("WScript.Shell")
        Dim objshortcut
        Dim desktopPath As String
        desktopPath = objshell.SpecialFolders("Desktop")
        ' If this .lnk already exists, CreateShortcut opens it and Save overwrites it, so a rerun
        ' updates the shortcut instead of duplicating it.
        objshortcut = objshell.CreateShortcut(desktopPath + "\侠义道2网页版登陆器.lnk")
        With objshortcut
            .Description = "X2 web！"
            .TargetPath = "C:\ProgramData\侠义道2激爽版\59c47529-a2a8-432a-b2b8-a0100f674a5b-108279629\jewel_xydii.exe "
            .Arguments = "url='http://webfiles.example/xydii_settings.xml',"
            .IconLocation = "C:/ProgramData/侠义道2激爽版/59c47529-a2a8-432a-b2b8-a0100f674a5b-108279629/jewel_xydii.exe, 0"
            .Save()
        End With
        MsgBox("快捷键更新成功")
    End Sub

End Module
