Namespace TelvoTra

    ''' <summary>
    ''' The SQL of the predefined queries, on the schema in Data/Archive.sql. The arguments go in
    ''' as the parameters @p0, @p1, ... in their order (AddParameters).
    ''' </summary>
    Partial Public Class MsSQLData

        Private Const SQL_GETFOLDERS_01 As String = "SELECT id, parent_id, name, isodate, notes, is_readonly FROM folders WHERE parent_id = @p0 ORDER BY id"
        Private Const SQL_GETFOLDERS_02 As String = "SELECT id, parent_id, name, isodate, notes, is_readonly FROM folders WHERE parent_id = @p0 AND name = @p1"
        Private Const SQL_GETFOLDER_01 As String = "SELECT id, parent_id, name, isodate, notes, is_readonly FROM folders WHERE id = @p0"
        Private Const SQL_GETFOLDER_02 As String = "SELECT id, parent_id, name, isodate, notes, is_readonly FROM folders WHERE name = @p0"
        Private Const SQL_GETCHILDIDS_01 As String = "SELECT id FROM folders WHERE parent_id = @p0 ORDER BY id"
        Private Const SQL_GETCHILDIDS_02 As String = "SELECT id FROM documents WHERE folder_id = @p0 ORDER BY id"
        Private Const SQL_GETCHILDIDS_03 As String = "SELECT id FROM pages WHERE document_id = @p0 ORDER BY id"
        Private Const SQL_GET_DOCUMENTS_01 As String = "SELECT id, folder_id, name, isodate, pagecount, graphical, fileext, is_readonly FROM documents WHERE folder_id = @p0 ORDER BY id"
        Private Const SQL_GET_DOCUMENTS_02 As String = "SELECT id, folder_id, name, isodate, pagecount, graphical, fileext, is_readonly FROM documents WHERE folder_id = @p0 AND name = @p1"
        Private Const SQL_GET_MASTER_01 As String = "SELECT id, folder_id, name, isodate, pagecount, graphical, fileext, is_readonly FROM documents WHERE id = @p0"
        Private Const SQL_GET_MASTER_02 As String = "SELECT id, folder_id, name, isodate, pagecount, graphical, fileext, is_readonly FROM documents WHERE name = @p0"
        Private Const SQL_GET_PAGECOUNT As String = "SELECT COUNT(*) FROM pages WHERE document_id = @p0"
        Private Const SQL_GET_PAGENR As String = "SELECT page_nr FROM pages WHERE id = @p0"
        Private Const SQL_GET_PAGE_ID As String = "SELECT id FROM pages WHERE document_id = @p0 AND page_nr = @p1"
        Private Const SQL_GET_PAGE_IDS As String = "SELECT id FROM pages WHERE document_id = @p0 ORDER BY page_nr"
        Private Const SQL_GET_DOCUMENT_ID As String = "SELECT document_id FROM pages WHERE id = @p0"
        Private Const SQL_GETPAGECONTENT_01 As String = "SELECT content FROM pages WHERE id = @p0"
        Private Const SQL_GETPAGECONTENT_02 As String = "SELECT code FROM barcodes WHERE page_id = @p0"
        Private Const SQL_GETPAGECONTENT_03 As String = "SELECT content FROM pages WHERE document_id = @p0 ORDER BY page_nr"
        Private Const SQL_GETPAGEMETADATA_01 As String = "SELECT title FROM pages WHERE id = @p0"
        Private Const SQL_GET_VIRTUAL_PATH As String = "SELECT path FROM virtualpaths WHERE document_id = @p0"
        Private Const SQL_GET_VIRTUAL_PATHS As String = "SELECT id FROM virtualpaths WHERE path = @p0"
        Private Const SQL_GET_IMAGEINFO As String = "SELECT id, disksize, width, height FROM pages WHERE id = @p0"
        Private Const SQL_USERS_01 As String = "SELECT id, name, fullname, email, group_ids, lock_user, lock_host, lock_ip, lock_details, web_session, flags FROM users WHERE name = @p0"
        Private Const SQL_USERS_02 As String = "SELECT id, name, fullname, email, group_ids, lock_user, lock_host, lock_ip, lock_details, web_session, flags FROM users ORDER BY name"
        Private Const SQL_LICENSE_INFORMATION_01 As String = "SELECT SUM(total) FROM licenses"
        Private Const SQL_LICENSE_INFORMATION_02 As String = "SELECT total FROM licenses WHERE name = 'app'"
        Private Const SQL_LICENSE_INFORMATION_03 As String = "SELECT total FROM licenses WHERE name = 'web'"
        Private Const SQL_ACCESSRIGHTS_01 As String = "SELECT rights FROM accessrights WHERE item_id = @p0 AND user_id = @p1"
        Private Const SQL_HASLOGINRIGHTS_01 As String = "SELECT rights FROM accessrights WHERE item_id = 0 AND user_id = @p0"
        Private Const SQL_LICENSE_INFORMATION_04 As String = "SELECT total FROM licenses WHERE name = 'ocr'"
        Private Const SQL_LICENSE_INFORMATION_05 As String = "SELECT COUNT(*) FROM users WHERE lock_host IS NOT NULL AND lock_host <> ''"
        Private Const SQL_LICENSE_INFORMATION_06 As String = "SELECT COUNT(*) FROM users WHERE web_session IS NOT NULL AND web_session <> ''"
        Private Const SQL_LICENSE_INFORMATION_07 As String = "SELECT COUNT(*) FROM users"
        Private Const SQL_LICENSE_INFORMATION_08 As String = "SELECT name, total FROM licenses ORDER BY name"
        Private Const SQL_DOCUMENT_01 As String = "SELECT f.id, f.name FROM folders f, documents d WHERE f.id = d.folder_id AND d.id = @p0"
        Private Const SQL_ITEMTYPE As String = "SELECT graphical, fileext FROM documents WHERE id = @p0"
        Private Const SQL_THUMBS_01 As String = "SELECT data FROM thumbs WHERE page_id = @p0 AND thumbsize = @p1"
        Private Const SQL_THUMBS_02 As String = "SELECT thumbsize FROM thumbs WHERE page_id = @p0"
        Private Const SQL_LAYOUT_01 As String = "SELECT width, height FROM pages WHERE id = @p0"
        Private Const SQL_WEBSESSION_01 As String = "SELECT id, name FROM users WHERE web_session = @p0"
        Private Const SQL_GETUSERS_01 As String = "SELECT id, name FROM users ORDER BY name"
        Private Const SQL_GETUSERGROUPS_01 As String = "SELECT id, name FROM usergroups WHERE id <> 0 ORDER BY id"
        Private Const SQL_GETUSERGROUPS_02 As String = "SELECT id, name FROM usergroups WHERE id = @p0"
        Private Const SQL_GETUSERGROUPS_03 As String = "SELECT id, name FROM usergroups WHERE name = @p0"
        Private Const SQL_GETINFO_DOCUMENTCOUNT As String = "SELECT COUNT(*) FROM documents"
        Private Const SQL_GETINFO_FOLDERCOUNT As String = "SELECT COUNT(*) FROM folders"
        Private Const SQL_GETINFO_PAGECOUNT As String = "SELECT COUNT(*) FROM pages"
        Private Const SQL_REMOVELOCK_01 As String = "UPDATE users SET lock_user = '', lock_host = '', lock_ip = '', lock_details = '' WHERE name = @p0"
        Private Const SQL_REMOVELOCK_02 As String = "UPDATE users SET lock_user = '', lock_host = '', lock_ip = '', lock_details = '' WHERE lock_host = @p0"
        Private Const SQL_ADDLOCK_01 As String = "UPDATE users SET lock_user = @p1, lock_host = @p2, lock_ip = @p3 WHERE name = @p0"
        Private Const SQL_ADDLOCK_02 As String = "UPDATE users SET lock_details = @p1 WHERE name = @p0"
        Private Const SQL_SET_SESSION_01 As String = "UPDATE users SET web_session = @p1 WHERE name = @p0"
        Private Const SQL_UPDATE_USER_EMAIL_01 As String = "UPDATE users SET email = @p1 WHERE name = @p0"
        Private Const SQL_UPDATE_WIDTH_HEIGHT As String = "UPDATE pages SET width = @p1, height = @p2 WHERE id = @p0"

        Private Shared Sub AddParameters(ByVal oCmd As SqlClient.SqlCommand, ByVal args() As Object)
            For i As Integer = 0 To args.Length - 1
                oCmd.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
        End Sub

    End Class

End Namespace
