Imports Microsoft.Win32
Imports System.Net.NetworkInformation


Imports System.Xml.Serialization
Imports System.IO
Imports System.Security
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Imports System.Security.Principal


Imports Xceed.Zip
Imports Xceed.FileSystem

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies up to 45 files from CDDrive\Support\Data into CommonAppPath\Support\Data. That is 15
    ''' courses times three kinds: section (S), module (M) and event (E). Course N is copied only
    ''' while CourseN_OKStatus is True. The section files for all courses go first, then all module
    ''' files, then all event files. Nothing here catches exceptions, so the first failing file
    ''' stops the rest and the error reaches the caller. Files copied before that point stay in
    ''' place.
    ''' </summary>
    Private Sub CopyFromCD()
        ' The course is encoded as one hex character after CourseAbbriviation: 1 to 9, then A to F
        ' for courses 10 to 15. For example, with CourseAbbriviation "XYZ" and CDDrive "D:", this
        ' source is "D:\Support\Data\XYZ1S01.ENCRYPTED". And does not short-circuit, so the disc
        ' is probed even when the course flag is False, but the block runs only when both sides
        ' are True. File.Exists returns False instead of throwing for a missing, unreadable or
        ' invalid path. So an absent disc file skips the block silently and leaves any older
        ' installed copy untouched.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1S01.ENCRYPTED") And
                Course1_OKStatus = True Then
            ' On a first install the target has no copy, so this branch is skipped. Only an older
            ' copy from an earlier run needs clearing.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1S01.ENCRYPTED") = True Then
                ' Attributes must be cleared before Delete. File.Delete throws
                ' UnauthorizedAccessException on a read-only file, so a read-only older copy would
                ' abort the method here.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "1S01.ENCRYPTED", FileAttributes.Normal)
                ' From this delete until the Copy below finishes, the target holds no copy of this
                ' file. If the Copy throws, the older copy is already gone and nothing replaces
                ' it.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1S01.ENCRYPTED")
            End If
            ' Only this block passes overwrite True. After the delete above the target normally
            ' does not exist, so the two Copy forms behave alike on a normal run. The folder
            ' CommonAppPath\Support\Data must already exist. Copy does not create folders and
            ' throws DirectoryNotFoundException if it is missing.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "1S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "1S01.ENCRYPTED", True)
            ' File.Copy carries the source's attributes to the new file. Without this, a read-only
            ' flag on the disc file would land on the installed copy and block the next run's
            ' delete. Normal clears every attribute at once.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 2, character "2". The steps are the same as for course 1, but the Copy below
        ' takes no overwrite flag.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2S01.ENCRYPTED") And
                   Course2_OKStatus = True Then
            ' File.Exists returns False for a folder that carries this file name. Such a folder is
            ' not cleared here, and the Copy below then fails on it and stops the method.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2S01.ENCRYPTED") = True Then
                ' SetAttributes throws if the file is gone, so this call relies on the Exists test
                ' just above. A file removed by another process in between stops the method here.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "2S01.ENCRYPTED", FileAttributes.Normal)
                ' Delete throws IOException while another process holds the file open. The method
                ' then stops with the older course 2 section still installed, because the Copy has
                ' not run yet.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2S01.ENCRYPTED")
            End If
            ' The two-argument Copy throws IOException when the target already exists. On a
            ' reinstall, only the delete above lets this line succeed, so the delete must stay
            ' ahead of the copy.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "2S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "2S01.ENCRYPTED")
            ' This line is reached only after the Copy above returned, so the target is known to
            ' exist and this call has a file to act on.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 3, e.g. source "D:\Support\Data\XYZ3S01.ENCRYPTED" for CDDrive "D:" and
        ' CourseAbbriviation "XYZ". Its outcome does not gate courses 4 to 15, which each test
        ' their own flag and disc file.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3S01.ENCRYPTED") And
                   Course3_OKStatus = True Then
            ' Once the disc file and flag have passed, this inner test only picks between a plain
            ' copy and a delete-then-copy. It never decides whether course 3 is copied.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3S01.ENCRYPTED") = True Then
                ' With CommonAppPath "C:\App", this acts on
                ' "C:\App\Support\Data\XYZ3S01.ENCRYPTED". The target path is rebuilt in full at
                ' each of its five uses in this block, so all five must stay identical.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "3S01.ENCRYPTED", FileAttributes.Normal)
                ' If the caller lacks rights to delete in the installed folder, this throws and
                ' nothing after this point runs: not the remaining sections, and not any module or
                ' event file.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3S01.ENCRYPTED")
            End If
            ' With no overwrite flag, this succeeds only because the target was removed above or
            ' never existed. If another process recreates the file in between, this throws
            ' IOException.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "3S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "3S01.ENCRYPTED")
            ' A copied file costs six filesystem calls: two Exists probes, SetAttributes, Delete,
            ' Copy and this SetAttributes. Copying all 45 files over older copies makes 270 calls
            ' in one run.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 4. Each name is CourseAbbriviation, then four characters, then ".ENCRYPTED". With
        ' "XYZ" this is "XYZ4S01.ENCRYPTED", 3 + 4 + 10 = 17 characters.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4S01.ENCRYPTED") And
                   Course4_OKStatus = True Then
            ' The older copy is found only by this exact full name. An installed file under any
            ' other name, such as "XYZ4S02.ENCRYPTED", is neither cleared nor deleted.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4S01.ENCRYPTED") = True Then
                ' If this throws, for example because attribute changes are denied in the
                ' installed folder, the method leaves before the Delete, so the older course 4
                ' file stays in place.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "4S01.ENCRYPTED", FileAttributes.Normal)
                ' Delete returns nothing. Reaching the Copy on the next line is the only sign that
                ' the older course 4 section is gone.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4S01.ENCRYPTED")
            End If
            ' Only the file ending in "01" is looked for per course and kind. A disc file such as
            ' "XYZ4S02.ENCRYPTED" is never copied by this method.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "4S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "4S01.ENCRYPTED")
            ' File.Copy moves the bytes unchanged. Nothing in this method opens, reads or checks
            ' the content of any ENCRYPTED file.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 5. The flags need not be consecutive. With only Course2_OKStatus and
        ' Course5_OKStatus True, exactly those two section files are copied in this pass, and the
        ' other thirteen blocks copy nothing.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5S01.ENCRYPTED") And
                   Course5_OKStatus = True Then
            ' Nothing compares the installed copy with the disc copy by size, date or content. An
            ' identical file is still deleted and copied again on every call.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5S01.ENCRYPTED") = True Then
                ' Normal is the only attribute value this method ever writes, both before each
                ' Delete and after each Copy.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "5S01.ENCRYPTED", FileAttributes.Normal)
                ' If this Delete is the one that fails, courses 1 to 4 already hold their fresh
                ' section files, and course 5 still holds its older one.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5S01.ENCRYPTED")
            End If
            ' If the disc is ejected or becomes unreadable after the probe above, this Copy throws
            ' instead of skipping, because the probe is not repeated.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "5S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "5S01.ENCRYPTED")
            ' An exception from the Copy skips this line, so a reset is applied only to a file
            ' this block actually wrote.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 6, with source "D:\Support\Data\XYZ6S01.ENCRYPTED" under the example values
        ' above.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6S01.ENCRYPTED") And
                   Course6_OKStatus = True Then
            ' Source and target differ only by their root, CDDrive versus CommonAppPath. The part
            ' "Support\Data\" and the file name are the same on both sides.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6S01.ENCRYPTED") = True Then
                ' Setting Normal on a file that already has it changes nothing. An older copy left
                ' Normal by an earlier run passes through this step unchanged.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "6S01.ENCRYPTED", FileAttributes.Normal)
                ' From here until the Copy below completes, the course 6 section file exists only
                ' on the disc.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6S01.ENCRYPTED")
            End If
            ' The source and target names are spelled out separately in this call. Both must read
            ' "6S01", or the file lands under another course's name.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "6S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "6S01.ENCRYPTED")
            ' The reset reaches only files this call copied. An installed file of a disabled
            ' course keeps whatever attributes it already had.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Each course flag gates three files, one per pass. Course7_OKStatus covers 7S01 here, and
        ' 7M01 and 7E01 in the later passes.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7S01.ENCRYPTED") And
                   Course7_OKStatus = True Then
            ' This test is reached only after the disc probe and Course7_OKStatus both passed. A
            ' disabled course 7 never has its installed section file examined or changed.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7S01.ENCRYPTED") = True Then
                ' The attribute change is limited to this one file. Other files in
                ' CommonAppPath\Support\Data are not touched by this block.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "7S01.ENCRYPTED", FileAttributes.Normal)
                ' An older course 7 section is removed even if the disc copy is identical to it.
                ' Once the disc offers a replacement and the flag allows it, the installed file is
                ' always replaced.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7S01.ENCRYPTED")
            End If
            ' Example: with CDDrive "E:" and CommonAppPath "C:\App", this copies
            ' "E:\Support\Data\XYZ7S01.ENCRYPTED" to "C:\App\Support\Data\XYZ7S01.ENCRYPTED".
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "7S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "7S01.ENCRYPTED")
            ' A failure in any later block does not undo this file. It stays installed with
            ' Normal.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 8. Call order goes by pass first, then by course. With courses 1 and 8 enabled,
        ' the files go 1S, 8S, 1M, 8M, 1E, 8E.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "8S01.ENCRYPTED") And
                   Course8_OKStatus = True Then
            ' The check keeps SetAttributes away from a missing file, which would throw. Delete
            ' alone would accept a missing file, but the call before it would not.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "8S01.ENCRYPTED") = True Then
                ' This reset and the Delete below must name the same path. If they drift apart,
                ' the Delete can meet a file still marked read-only.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "8S01.ENCRYPTED", FileAttributes.Normal)
                ' Delete does not throw for an absent file, so a file removed since the Exists
                ' check would pass this line. In that case, though, the SetAttributes above would
                ' already have thrown.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "8S01.ENCRYPTED")
            End If
            ' This is the two-argument form, as in every block except the course 1 section.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "8S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "8S01.ENCRYPTED")
            ' The path is broken across lines at a different point than in the earlier blocks. It
            ' still joins to the same string, ending "\Data\XYZ8S01.ENCRYPTED".
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 9 is the last course written as a digit. Courses 10 to 15 below put A to F in the
        ' same position.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "9S01.ENCRYPTED") And
                   Course9_OKStatus = True Then
            ' The course 9 target is "C:\App\Support\Data\XYZ9S01.ENCRYPTED" with the example
            ' values.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "9S01.ENCRYPTED") = True Then
                ' The clear-then-delete pair is repeated for every file, because clearing one
                ' file's attributes does nothing for another.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "9S01.ENCRYPTED", FileAttributes.Normal)
                ' If this throws, course 9's older section stays installed, and every module and
                ' event file is left as it was before the call.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "9S01.ENCRYPTED")
            End If
            ' Once this returns, at most nine section files have been copied: one for each of
            ' courses 1 to 9 whose flag and disc file allowed it.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "9S01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "9S01.ENCRYPTED")
            ' Nothing later in the method revisits "XYZ9S01.ENCRYPTED", so its state after this
            ' reset is final for the call.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9S01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 10 switches to the letter A, keeping the course part of every name to exactly one
        ' character, e.g. "XYZAS01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "AS01.ENCRYPTED") And
                   Course10_OKStatus = True Then
            ' Course 10 takes A, which is 10 - 10 = 0 letters past A. The installed copy is probed
            ' under the same name, "XYZAS01.ENCRYPTED".
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "AS01.ENCRYPTED") = True Then
                ' The letter courses follow exactly the steps of the digit courses. Only the
                ' course character and the flag tested differ.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "AS01.ENCRYPTED", FileAttributes.Normal)
                ' A disabled course 10 never reaches this Delete, so its installed section file,
                ' if any, survives the call untouched.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "AS01.ENCRYPTED")
            End If
            ' Both arguments spell "AS01". If only one changed, course 10's section would be
            ' installed under another name.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "AS01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "AS01.ENCRYPTED")
            ' Course 10's module and event files are not copied until the later passes reach
            ' course 10 again.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AS01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 11 uses the letter B, e.g. "XYZBS01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "BS01.ENCRYPTED") And
                   Course11_OKStatus = True Then
            ' Course 11 takes B, which is 11 - 10 = 1 letter past A.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "BS01.ENCRYPTED") = True Then
                ' If this throws, the older course 11 file and every later file stay as they were.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "BS01.ENCRYPTED", FileAttributes.Normal)
                ' From this Delete on, the block either copies the course 11 section or stops the
                ' method with an exception.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "BS01.ENCRYPTED")
            End If
            ' With the example values, this copies "D:\Support\Data\XYZBS01.ENCRYPTED" to
            ' "C:\App\Support\Data\XYZBS01.ENCRYPTED".
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "BS01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "BS01.ENCRYPTED")
            ' This is the last call of the course 11 block. If it throws, the file is copied, but
            ' the method stops before course 12.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BS01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 12 uses the letter C, e.g. "XYZCS01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "CS01.ENCRYPTED") And
                   Course12_OKStatus = True Then
            ' Course 12 takes C, which is 12 - 10 = 2 letters past A.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "CS01.ENCRYPTED") = True Then
                ' A Hidden older copy is still found by the Exists test above, and it is reset
                ' here together with any ReadOnly flag.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "CS01.ENCRYPTED", FileAttributes.Normal)
                ' Only the course 12 section is deleted. The course's module and event files, if
                ' installed, stay until their own passes reach them.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "CS01.ENCRYPTED")
            End If
            ' Copy needs read access to the disc file and write access to the installed folder.
            ' Lacking either throws and stops the method.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "CS01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "CS01.ENCRYPTED")
            ' With all flags True and all disc files present, this finishes the twelfth section
            ' copy of the call.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CS01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 13 uses the letter D, e.g. "XYZDS01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "DS01.ENCRYPTED") And
                   Course13_OKStatus = True Then
            ' Course 13 takes D, which is 13 - 10 = 3 letters past A.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "DS01.ENCRYPTED") = True Then
                ' With CommonAppPath "C:\App", this resets
                ' "C:\App\Support\Data\XYZDS01.ENCRYPTED".
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "DS01.ENCRYPTED", FileAttributes.Normal)
                ' Only a file named exactly like the disc file is removed. No other file in the
                ' folder is ever deleted by this method.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "DS01.ENCRYPTED")
            End If
            ' The relative part "Support\Data\XYZDS01.ENCRYPTED" is identical on both sides of
            ' this Copy.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "DS01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "DS01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DS01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 14 uses the letter E, e.g. "XYZES01.ENCRYPTED". Here E is the course character,
        ' not the event kind. The character right after CourseAbbriviation is always the course,
        ' and the next one is the kind.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "ES01.ENCRYPTED") And
                   Course14_OKStatus = True Then
            ' Course 14 takes E, which is 14 - 10 = 4 letters past A. The S after it marks the
            ' section kind.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "ES01.ENCRYPTED") = True Then
                ' "XYZES01.ENCRYPTED" cannot collide with "XYZ1E01.ENCRYPTED", the course 1 event
                ' file, because the E sits at a different position in each name.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "ES01.ENCRYPTED", FileAttributes.Normal)
                ' Only the course 14 section is deleted here. "XYZEM01.ENCRYPTED" and
                ' "XYZEE01.ENCRYPTED" are other names and are left for the later passes.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "ES01.ENCRYPTED")
            End If
            ' Source and target both spell "ES01". A slip to "EE01" in one of them would mix this
            ' course's section with its event file.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "ES01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "ES01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "ES01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 15 uses the letter F, the last value one hex character can take. No course above
        ' 15 is copied by this method.
        If _
            IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "FS01.ENCRYPTED") And
                   Course15_OKStatus = True Then
            ' Course 15 takes F, which is 15 - 10 = 5 letters past A.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "FS01.ENCRYPTED") = True Then
                ' A read-only older course 15 file would make the Delete below throw. The method
                ' would then end with the whole module and event passes still to run.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                                   CourseAbbriviation & "FS01.ENCRYPTED", FileAttributes.Normal)
                ' After this Delete, only the Copy below stands between course 15 and a missing
                ' section file.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "FS01.ENCRYPTED")
            End If
            ' This copies "XYZFS01.ENCRYPTED", the fifteenth and last possible section file.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "FS01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "FS01.ENCRYPTED")
            ' This is the last section file. With all 15 flags True and all 15 disc files present,
            ' 15 sections are now installed and the module pass begins.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FS01.ENCRYPTED", FileAttributes.Normal)
        End If

        'Copy and delete Modules
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1M01.ENCRYPTED") And
                Course1_OKStatus = True Then
            ' Module pass, kind letter M, e.g. "XYZ1M01.ENCRYPTED". All section files have already
            ' been handled, so a failure from here on leaves every section replaced and the
            ' modules only partly done. Each file is checked on its own: a course whose section
            ' was copied but whose module is missing from the disc keeps its older module, or
            ' none.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1M01.ENCRYPTED") = True Then
                ' The module target is probed and reset under "XYZ1M01.ENCRYPTED". The course 1
                ' section installed earlier in this call has another name and is not affected.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "1M01.ENCRYPTED", FileAttributes.Normal)
                ' This Delete runs only after all 15 section blocks are done, so a course's
                ' section and module are never replaced in one step.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1M01.ENCRYPTED")
            End If
            ' Module files use the two-argument Copy, as do the section files of courses 2 to 15.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "1M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "1M01.ENCRYPTED")
            ' From here until the event pass reaches course 1, the course has a fresh section and
            ' module but still its older event file, if any.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1M01.ENCRYPTED", FileAttributes.Normal)
        End If
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2M01.ENCRYPTED") And
                Course2_OKStatus = True Then
            ' The same flag as the section pass gates this file. If a flag changes between the
            ' passes, a course can end up with its section and module from different runs.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "2M01.ENCRYPTED", FileAttributes.Normal)
                ' Delete throws IOException if another process holds "XYZ2M01.ENCRYPTED" open.
                ' Course 2's section, copied in the first pass, stays new either way.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2M01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "2M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "2M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 3 module, e.g. "XYZ3M01.ENCRYPTED". A course whose section file was absent from
        ' the disc still gets its module here, because the passes do not depend on each other's
        ' results.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3M01.ENCRYPTED") And
                Course3_OKStatus = True Then
            ' The module's installed copy is probed separately from the section's. Both may exist,
            ' or one, or neither, and each case is handled on its own.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "3M01.ENCRYPTED", FileAttributes.Normal)
                ' If this Delete fails, any course 1 and 2 modules copied above are new, course
                ' 3's module is still old, and courses 4 to 15 are unchanged.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3M01.ENCRYPTED")
            End If
            ' Example: "D:\Support\Data\XYZ3M01.ENCRYPTED" is copied to
            ' "C:\App\Support\Data\XYZ3M01.ENCRYPTED".
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "3M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "3M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 4 module. With Course4_OKStatus True but "XYZ4M01.ENCRYPTED" absent from the
        ' disc, this block is skipped and any installed course 4 module stays as it was.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4M01.ENCRYPTED") And
                  Course4_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4M01.ENCRYPTED") = True Then
                ' With the example values, the file cleared here is
                ' "C:\App\Support\Data\XYZ4M01.ENCRYPTED".
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "4M01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4M01.ENCRYPTED")
            End If
            ' "XYZ4M01.ENCRYPTED" has the same 17 characters as the section name with "XYZ", since
            ' M simply takes the place of S.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "4M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "4M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 5 module. Course5_OKStatus is tested once per pass, so three times in all during
        ' one call.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5M01.ENCRYPTED") And
                Course5_OKStatus = True Then
            ' With the disc in place but no course 5 module in CommonAppPath\Support\Data, this
            ' test is False and the block goes straight to the Copy.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "5M01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5M01.ENCRYPTED")
            End If
            ' If the disc's Support\Data folder is missing altogether, the Exists probe above
            ' already returned False and this line is never reached.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "5M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "5M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 6 module, "XYZ6M01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6M01.ENCRYPTED") And
                 Course6_OKStatus = True Then
            ' The test uses the installed path only, never the disc path. A module placed by hand
            ' under this exact name is treated like one from an earlier run.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "6M01.ENCRYPTED", FileAttributes.Normal)
                ' Nothing here waits on or retries a busy file. The first failing Delete ends the
                ' call.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6M01.ENCRYPTED")
            End If
            ' If this Copy fails, any modules for courses 1 to 5 copied above stay new, course 6
            ' loses any older module deleted just above, and the event pass never starts.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "6M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "6M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6M01.ENCRYPTED", FileAttributes.Normal)
        End If
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7M01.ENCRYPTED") And
                 Course7_OKStatus = True Then
            ' Course 7's module target is "C:\App\Support\Data\XYZ7M01.ENCRYPTED" with the example
            ' values.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "7M01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7M01.ENCRYPTED")
            End If
            ' The module copy overwrites nothing, since the older one, if any, was deleted just
            ' above.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "7M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "7M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7M01.ENCRYPTED", FileAttributes.Normal)
        End If
        If _
            IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                           CourseAbbriviation & "8M01.ENCRYPTED") And
                Course8_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "8M01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8M01.ENCRYPTED")
            End If
            ' If this Copy throws, course 8 keeps the section file copied in the first pass but
            ' loses any older module deleted just above.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "8M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "8M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 9 module, the last digit course in this pass.
        If _
            IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                           CourseAbbriviation & "9M01.ENCRYPTED") And
                Course9_OKStatus = True Then
            ' The course 9 module target is probed fresh, even though course 9's section was
            ' handled earlier in this call.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9M01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "9M01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9M01.ENCRYPTED")
            End If
            ' Copy returns only after the whole file is written, so the blocks never overlap in
            ' time.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "9M01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "9M01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9M01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 10 module, e.g. "XYZAM01.ENCRYPTED".
        If _
            IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                           CourseAbbriviation & "AM01.ENCRYPTED") And
            Course10_OKStatus = True Then
            ' The module of course 10 is probed under "XYZAM01.ENCRYPTED": A is the course and M
            ' the kind.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AM01.ENCRYPTED") = True Then
                ' Its section, "XYZAS01.ENCRYPTED", was handled in the first pass and is not
                ' touched here.
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "AM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AM01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "AM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "AM01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AM01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 11 module, "XYZBM01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "BM01.ENCRYPTED") And
                Course11_OKStatus = True Then
            ' B here is the course character, 11 - 10 = 1 letter past A.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BM01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "BM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BM01.ENCRYPTED")
            End If
            ' Example: "D:\Support\Data\XYZBM01.ENCRYPTED" is copied to
            ' "C:\App\Support\Data\XYZBM01.ENCRYPTED".
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "BM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "BM01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BM01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 12 module, "XYZCM01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "CM01.ENCRYPTED") And
                Course12_OKStatus = True Then
            ' The installed course 12 module, if any, sits beside the course 12 section in the
            ' same folder.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CM01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "CM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CM01.ENCRYPTED")
            End If
            ' If this Copy throws, the module pass ends at course 12. Courses 13 to 15 keep their
            ' older modules, and no event file is processed.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "CM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "CM01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CM01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 13 module, "XYZDM01.ENCRYPTED", with D being 13 - 10 = 3 letters past A.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "DM01.ENCRYPTED") And
                Course13_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DM01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "DM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DM01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "DM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "DM01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DM01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 14 module, e.g. "XYZEM01.ENCRYPTED". The E is the course character, and M is the
        ' kind.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "EM01.ENCRYPTED") And
                Course14_OKStatus = True Then
            ' Probed under "XYZEM01.ENCRYPTED", which differs from course 14's section
            ' "XYZES01.ENCRYPTED" only in the kind letter.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EM01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "EM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EM01.ENCRYPTED")
            End If
            ' Both spellings in this call must read "EM01": E for course 14, M for the module
            ' kind.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "EM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "EM01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EM01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 15 module, "XYZFM01.ENCRYPTED", the last file of the module pass.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "FM01.ENCRYPTED") And
                Course15_OKStatus = True Then
            ' F is the highest course character this method uses.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FM01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "FM01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FM01.ENCRYPTED")
            End If
            ' If this last module Copy throws, every section and every other module is done, and
            ' no event file has been processed.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "FM01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "FM01.ENCRYPTED")
            ' After this reset, all module files allowed by their flags and the disc are in place,
            ' and every section file was handled before any of them.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FM01.ENCRYPTED", FileAttributes.Normal)
        End If
        'Copy and delete Events
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "1E01.ENCRYPTED") And
                 Course1_OKStatus = True Then
            ' Event pass, kind letter E, e.g. "XYZ1E01.ENCRYPTED". It is the last of the three
            ' passes, so it runs only if every section and module step above finished without an
            ' exception.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1E01.ENCRYPTED") = True Then
                ' The event target is "XYZ1E01.ENCRYPTED": 1 is the course and E the kind, the
                ' reverse roles of the letters in course 14's "XYZES01.ENCRYPTED".
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "1E01.ENCRYPTED", FileAttributes.Normal)
                ' If this Delete fails, course 1 is left with the section and module copied in the
                ' earlier passes and its older event file.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "1E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "1E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "1E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 2 event. Course2_OKStatus is tested here for the third and last time in the call.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "2E01.ENCRYPTED") And
                Course2_OKStatus = True Then
            ' The course 2 event target is "C:\App\Support\Data\XYZ2E01.ENCRYPTED" with the
            ' example values.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "2E01.ENCRYPTED", FileAttributes.Normal)
                ' If this Delete throws, course 1's event copy, if made, stays new, and courses 2
                ' to 15 keep their older event files.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "2E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "2E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "2E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 3 event, "XYZ3E01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "3E01.ENCRYPTED") And
                Course3_OKStatus = True Then
            ' Course 3's event file is probed only after its section and module blocks in the
            ' earlier passes have finished.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "3E01.ENCRYPTED", FileAttributes.Normal)
                ' If this Delete fails, every section and module step is done, and only the event
                ' files of courses 3 to 15 remain unprocessed.
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "3E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "3E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "3E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 4 event. A call with only Course4_OKStatus True and all three disc files present
        ' copies exactly three files: 4S, 4M and 4E, in that order.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "4E01.ENCRYPTED") And
               Course4_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "4E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4E01.ENCRYPTED")
            End If
            ' After this copy, all three kinds for course 4 have been handled in this call.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "4E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "4E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "4E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 5 event, "XYZ5E01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "5E01.ENCRYPTED") And
                Course5_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "5E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "5E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "5E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "5E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 6 event, "XYZ6E01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "6E01.ENCRYPTED") And
                Course6_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "6E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6E01.ENCRYPTED")
            End If
            ' If this Copy throws, courses 1 to 5 have all three kinds handled, course 6 loses any
            ' older event file deleted just above, and courses 7 to 15 keep theirs.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "6E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "6E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "6E01.ENCRYPTED", FileAttributes.Normal)
        End If
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "7E01.ENCRYPTED") And
                Course7_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "7E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "7E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "7E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "7E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 8 event, "XYZ8E01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                                CourseAbbriviation & "8E01.ENCRYPTED") And
         Course8_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "8E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8E01.ENCRYPTED")
            End If
            ' Once this returns, at most eight event files have been copied in this call.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "8E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "8E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "8E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 9 event, the last digit course.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "9E01.ENCRYPTED") And
         Course9_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9E01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "9E01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9E01.ENCRYPTED")
            End If
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "9E01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "9E01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "9E01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 10 event, e.g. "XYZAE01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "AE01.ENCRYPTED") And
                 Course10_OKStatus = True Then
            ' Probed under "XYZAE01.ENCRYPTED": A for course 10 and E for the event kind.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "AE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AE01.ENCRYPTED")
            End If
            ' The course 10 event is the 40th of the 45 possible files: 15 sections and 15 modules
            ' make 30, and events 1 to 9 bring the count to 39 before it.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "AE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "AE01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "AE01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 11 event, "XYZBE01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "BE01.ENCRYPTED") And
                Course11_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "BE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BE01.ENCRYPTED")
            End If
            ' This is the 41st possible file of the call.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "BE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "BE01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "BE01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 12 event, "XYZCE01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "CE01.ENCRYPTED") And
                Course12_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "CE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CE01.ENCRYPTED")
            End If
            ' This is the 42nd possible file of the call.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "CE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "CE01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "CE01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 13 event, "XYZDE01.ENCRYPTED".
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "DE01.ENCRYPTED") And
                Course13_OKStatus = True Then
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "DE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DE01.ENCRYPTED")
            End If
            ' This is the 43rd possible file of the call.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "DE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "DE01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "DE01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' Course 14 event, e.g. "XYZEE01.ENCRYPTED". The first E is course 14 and the second is
        ' the event kind. Telling them apart relies on their fixed positions after
        ' CourseAbbriviation.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "EE01.ENCRYPTED") And
                Course14_OKStatus = True Then
            ' "XYZEE01.ENCRYPTED" differs from course 14's module "XYZEM01.ENCRYPTED" only in the
            ' kind letter. Changing that one letter would clear and delete the module instead.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "EE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EE01.ENCRYPTED")
            End If
            ' This is the 44th possible file, the last before course 15's event.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "EE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "EE01.ENCRYPTED")
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "EE01.ENCRYPTED", FileAttributes.Normal)
        End If
        ' This is the last of the 45 files. The method returns nothing, so which files were copied
        ' or skipped is not reported. A skip happens when a disc file is absent or a course flag
        ' is False.
        If _
                IO.File.Exists(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                               CourseAbbriviation & "FE01.ENCRYPTED") And
                Course15_OKStatus = True Then
            ' Course 15 event target, "XYZFE01.ENCRYPTED": F for course 15 and E for the event
            ' kind.
            If _
                IO.File.Exists(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FE01.ENCRYPTED") = True Then
                File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                                   "FE01.ENCRYPTED", FileAttributes.Normal)
                IO.File.Delete(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FE01.ENCRYPTED")
            End If
            ' This copies the 45th and last possible file. With all flags False, the call makes
            ' only the 45 disc probes and writes nothing.
            IO.File.Copy(CDDrive & "\" & "Support" & "\" & "Data" & "\" & _
                         CourseAbbriviation & "FE01.ENCRYPTED", CommonAppPath & "\" & "Support" & "\" & _
                         "Data" & "\" & CourseAbbriviation & "FE01.ENCRYPTED")
            ' After this call the installed copy has only the Normal attribute, like every other
            ' file this method writes.
            File.SetAttributes(CommonAppPath & "\" & "Support" & "\" & "Data" & "\" & CourseAbbriviation & _
                               "FE01.ENCRYPTED", FileAttributes.Normal)
        End If
    End Sub

End Class
