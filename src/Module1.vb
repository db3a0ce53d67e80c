''' <summary>
''' Performs arbitrary-precision integer arithmetic on decimal digit strings by cutting each number
''' into blocks of kw digits and working in base 10^kw. The blocks are held in integer arrays with
''' the least significant block at index 1. FPL, FMN and FMU work on unsigned magnitudes. newFPL,
''' newFMN and newFMU first strip a leading "-", then use hikaku to order the magnitudes and pick
''' the unsigned routine and the sign. FKAIJYO chains FMU calls to build a factorial, using the
''' module field k as the block size.
''' </summary>
Module Module1
    ''' <summary>
    ''' Block width shared with FMU, which takes it ByRef; FKAIJYO overwrites it on every call
    ''' before its multiplication loop.
    ''' </summary>
    Dim k As Short      '??????????? Lochii( 1 to 10000)

    '####################################################
    '????????????????????????cho)
    '????????)
    Function FKAIJYO(ByRef strw As String, ByRef kw As Integer) As String
        Dim lnum, La As Integer
        Dim n As String = "1"
        ' Builds lnum! as the running product 1*2*...*lnum. For example, strw "3" gives "1" →
        ' FMU("1"," 1") = "1" → "2" → "6".
        lnum = Val(strw)
        'k????????
        k = kw
        ' For "0" or "1" the loop is skipped and "1" is returned. Any other value below 1 also
        ' returns "1", because the For loop then runs zero times.
        If strw <> "0" And strw <> "1" Then
            For La = 1 To lnum  '????????La????
                ' Str puts a leading space before positive numbers. That space is counted when FMU
                ' pads to whole blocks, but Val ignores it when each block is read.
                n = FMU(n, Str(La), k) 'k????(@K??????)
            Next
        End If
        FKAIJYO = n
    End Function

    '####################################################
    '##??????????)
    '    ???1, strw2????strw3 ???kw???b????(^_^)
    '    1 + 168 +( - 2)  =  167(2)
    '    strw1, strw2, strw3???????????  - 32768 - 32767
    '    ???strw3????
    Function newFPL(ByVal strw1 As String, ByVal strw2 As String, ByRef kw As Integer) As String
        ' fg and fg2 hold the signs of the two operands. Each operand is stripped to its
        ' magnitude, so the unsigned routines only ever see digits.
        Dim fg As String = "+"
        Dim fg2 As String = "+"
        Dim fg3 As String
        '?????????????
        If Left(strw1, 1) = "-" Then
            fg = "-"
            strw1 = Right(strw1, Len(strw1) - 1)        'strw1???????
        End If
        If Left(strw2, 1) = "-" Then
            fg2 = "-"
            strw2 = Right(strw2, Len(strw2) - 1)        'strw2???????
        End If

        ' The two sign characters are joined into one key, for example "-+" for -a + b. Each of
        ' the four keys picks between a sum or a difference of magnitudes.
        fg3 = fg + fg2
        If fg3 = "++" Then
            '1 + 168 +( - 2)  =  167(2)
            '  strw1?,strw2?
            newFPL = FPL(strw1, strw2, kw)
        ElseIf fg3 = "+-" Then
            ' 1 - 2 =  - 1
            ' strw1 ?????,strw2??
            If hikaku(strw1, strw2) = True Then
                ' The case a + (-b). When |a| >= |b| the result is |a|-|b|. Otherwise it is
                ' negative: 2 + (-5) gives hikaku("2","5") = False, so the result is "-" +
                ' FMN("5","2") = "-3".
                newFPL = FMN(strw1, strw2, kw)
            Else
                newFPL = "-" + FMN(strw2, strw1, kw)
            End If
        ElseIf fg3 = "-+" Then
            '-1+2 = 1
            'strw1????strw2 ???
            If hikaku(strw1, strw2) = True Then
                ' The case -a + b, which is the mirror of the previous case. -5 + 2 gives "-" +
                ' FMN("5","2") = "-3", and -2 + 5 gives FMN("5","2") = "3".
                newFPL = "-" + FMN(strw1, strw2, kw)
            Else
                newFPL = FMN(strw2, strw1, kw)
            End If
        ElseIf fg3 = "--" Then
            ' - 1 + ( - 2) =  - 3
            ' strw1,strw2?
            newFPL = "-" + FPL(strw1, strw2, kw)
        End If
        ' Equal magnitudes with opposite signs give "-0". For example, -5 + 5 gives "-" +
        ' FMN("5","5"). That result is folded to "0".
        If newFPL = "-0" Then
            newFPL = "0"
        End If
    End Function
    '#################################################
    '#????strw1strw2????????????????kw????(01)
    Function hikaku(ByRef strw1 As String, ByRef strw2 As String) As Boolean
        ' Returns True when |strw1| >= |strw2|. A longer digit string is larger, which holds only
        ' if there are no leading zeros. FMN relies on this so that its first argument is never
        ' the smaller one.
        If Len(strw1) > Len(strw2) Then
            hikaku = True   'strw1??strw2
        ElseIf Len(strw1) < Len(strw2) Then
            hikaku = False  'strw1??strw2
        ElseIf StrComp(strw1, strw2) >= 0 Then
            ' Equal lengths are compared character by character. Ties return True, so FMN gets an
            ' equal minuend and yields "0".
            hikaku = True
        Else
            hikaku = False
        End If                  'strw1??strw2
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '#?????????????(-??++)
    '(?????????????hikaku????????
    '   strw1?????????strw2???????)?v?
    '  then   ?????????strw1??????????-2
    '??????1
    '##??????????)
    '    ???1, strw2????strw3 ???kw???b????(^_^)
    '    strw1, strw2, strw3???????????  - 32768 - 32767
    '    ???strw3????
    Function newFMN(ByVal strw1 As String, ByVal strw2 As String, ByRef kw As Integer) As String
        ' Signed subtraction strw1 - strw2, using the same sign handling as newFPL. "+-" becomes
        ' |a|+|b|, and "-+" becomes -(|a|+|b|). "++" and "--" become differences whose sign comes
        ' from hikaku.
        Dim fg As String = "+"
        Dim fg2 As String = "+"
        Dim fg3 As String
        '?????????????
        If Left(strw1, 1) = "-" Then
            fg = "-"
            strw1 = Right(strw1, Len(strw1) - 1)        'strw1???????
        End If
        If Left(strw2, 1) = "-" Then
            fg2 = "-"
            strw2 = Right(strw2, Len(strw2) - 1)        'strw2???????
        End If

        fg3 = fg + fg2
        If fg3 = "++" Then
            '  strw1?,strw2?
            If hikaku(strw1, strw2) = True Then
                newFMN = FMN(strw1, strw2, kw)
            Else
                newFMN = "-" + FMN(strw2, strw1, kw)
            End If
        ElseIf fg3 = "+-" Then
            ' strw1 ?????,strw2??
            newFMN = FPL(strw1, strw2, kw)
        ElseIf fg3 = "-+" Then
            'strw1????strw2 ???
            newFMN = "-" + FPL(strw1, strw2, kw)
        ElseIf fg3 = "--" Then
            ' strw1,strw2?
            If hikaku(strw1, strw2) = True Then
                ' The case -a - (-b) = b - a. For -7 - (-3), hikaku("7","3") is True, so the
                ' result is "-" + FMN("7","3") = "-4". For -3 - (-7) it is FMN("7","3") = "4".
                newFMN = "-" + FMN(strw1, strw2, kw)
            Else
                newFMN = FMN(strw2, strw1, kw)
            End If
        End If
        If newFMN = "-0" Then
            newFMN = "0"
        End If
    End Function
    '#####################################################
    '###?????????(-??++)(?????????????
    '    ???????(kw)????????strw1 * strw2
    Function newFMU(ByVal strw1 As String, ByVal strw2 As String, ByRef kw As Integer) As String
        ' Signed multiplication. The magnitude always comes from FMU, and the result is negative
        ' exactly when the two signs differ.
        Dim fg As String = "+"
        Dim fg2 As String = "+"
        Dim fg3 As String
        '?????????????
        If Left(strw1, 1) = "-" Then
            fg = "-"
            strw1 = Right(strw1, Len(strw1) - 1)        'strw1???????
        End If
        If Left(strw2, 1) = "-" Then
            fg2 = "-"
            strw2 = Right(strw2, Len(strw2) - 1)        'strw2???????
        End If

        fg3 = fg + fg2
        If fg3 = "++" Then
            '  strw1?,strw2?
            newFMU = FMU(strw1, strw2, kw)
        ElseIf fg3 = "--" Then
            '-1*-2 =  2
            '  strw1?,strw2?
            newFMU = FMU(strw1, strw2, kw)
        ElseIf fg3 = "+-" Then
            ' strw1 ?????,strw2??
            newFMU = "-" + FMU(strw1, strw2, kw)
        ElseIf fg3 = "-+" Then
            'strw1????strw2 ???
            newFMU = "-" + FMU(strw1, strw2, kw)
        End If
        If newFMU = "-0" Then
            newFMU = "0"
        End If
    End Function
    '
    '########################################################
    '##??????????)
    '    ???1, strw2????strw3 ???kw???b????(^_^)
    '    1 + 168 +( - 2)  =  167(2)
    '    strw1, strw2, strw3???????????  - 32768 - 32767
    Function FPL(ByRef strw1 As String, ByRef strw2 As String, ByRef kw As Integer) As String
        ' Unsigned addition of two digit strings. Each string is split into kw-digit blocks, the
        ' blocks are added with carry, and the result is rebuilt as a string.
        Dim lhs(10000) As Integer
        Dim lho As Integer
        Dim lhd(10000) As Integer
        Dim lhp(10000) As Integer
        Dim s As String
        Dim Li, Lj As Integer
        Dim k1, k2, k3 As Integer
        Dim blw As String
        Dim blset As String
        Dim Lw, s2 As Integer
        Dim s3 As Integer

        '???strw1--> lhs(1)  lhs(2)  ---
        '?kw=4?
        '1234567 +1 ---> lhs(2) = 123lhs(1)=4567
        k1 = kw         ' ????????
        ' k3 is the block base. With kw = 4 each block holds 0..9999, and a sum reaching 10000
        ' carries 1 into the next block.
        k3 = 10 ^ k1    '????????
        Li = Len(strw1)
        Lj = Li Mod k1
        If Lj > 0 Then
            ' The string is left-padded with spaces to a whole number of blocks. For kw = 4,
            ' "1234567" (7 chars) becomes " 1234567", so each Mid slice is exactly one block.
            blw = Space(k1 - Lj) + strw1
        Else
            blw = strw1
        End If
        '
        Li = Len(strw2)
        Lj = Li Mod k1
        If Lj > 0 Then
            blset = Space(k1 - Lj) + strw2
        Else
            blset = strw2
        End If
        'lhs,lhp??????
        Lj = (Len(blw) / k1)                    ' Lj??????
        ' Both lengths are now multiples of k1, so these divisions are exact block counts. Lw is
        ' the larger count.
        k2 = (Len(blset) / k1)                  ' k2??????

        If Lj > k2 Then
            Lw = Lj
        Else
            Lw = k2
        End If                     'if
        For Li = Lw To 1 Step -1
            s3 = k1 * (Li - 1) + 1
            If Li > Lj Then
                lhs(Li) = 0
            Else
                ' The Li-th block from the left goes to index Lj-Li+1, which reverses the order. "
                ' 1234567" gives lhs(1) = 4567 and lhs(2) = 123. Indices past the shorter number's
                ' length are set to 0.
                lhs(Lj - Li + 1) = Val(Mid(blw, s3, k1))
            End If
            If Li > k2 Then
                lhp(Li) = 0
            Else
                lhp(k2 - Li + 1) = Val(Mid(blset, s3, k1))
            End If
            lhd(Li) = 0
        Next                    'for
        '????????????
        lhs(Lw + 1) = 0
        ' One extra zeroed block above Lw receives a final carry. For example, 9999 + 1 needs a
        ' second block.
        lhp(Lw + 1) = 0
        lhd(Lw + 1) = 0
        lho = 0                                 '???
        For Li = 1 To Lw + 1
            ' Block sum plus carry. At most one carry is needed, since two blocks plus carry stay
            ' below 2*k3.
            s3 = lhs(Li) + lhp(Li) + lho
            If s3 >= k3 Then
                lho = 1
                s3 = s3 - k3
            Else
                lho = 0
            End If                              'if
            lhd(Li) = s3
        Next                            'for
        '???????????
        s = ""
        s2 = 0
        For Li = Lw + 1 To 1 Step -1
            ' Reads from the top block down. Leading zero blocks are skipped, and the first
            ' nonzero block is written without padding. Every later block is zero-padded to k1
            ' digits.
            If (s2 = 0 And lhd(Li) = 0) Then
            ElseIf s2 = 1 Then
                blset = Trim(Str(lhd(Li)))
                ' With kw = 2, "999" + "1" gives blocks 10 and 0. The 0 becomes "00", so the
                ' result is "1000".
                blset = StrDup(k1 - Len(blset), "0") + blset
                s = s + blset
            Else
                blset = Trim(Str(lhd(Li)))
                s = blset
                s2 = 1
            End If
        Next                        'for
        ' All blocks were zero, so the result is "0" rather than an empty string.
        If s = "" Then s = "0"
        FPL = s                                 'strw3?????
    End Function
    '
    Function FMN(ByRef strw1 As String, ByRef strw2 As String, ByRef kw As Integer) As String
        ' Unsigned subtraction strw1 - strw2. It needs |strw1| >= |strw2|, which newFPL and newFMN
        ' ensure through hikaku. Under that rule the final borrow is always 0, and no negative
        ' result is formed.
        Dim lhs(10000) As Integer
        Dim lho As Integer
        Dim lhd(10000) As Integer
        Dim lhp(10000) As Integer
        Dim s As String
        Dim Li, Lj As Integer
        Dim k1, k3 As Integer
        Dim blw As String
        Dim blset As String
        Dim lw, s2 As Integer
        Dim s3 As Integer
        Dim k2 As Integer
        '???strw1--> lhs(1)  lhs(2)  ---
        '?kw=4?
        '1234567 +1 ---> lhs(2) = 123lhs(1)=4567
        k1 = kw         ' ????????
        k3 = 10 ^ k1    '????????
        Li = Len(strw1)
        Lj = Li Mod k1
        If Lj > 0 Then
            blw = Space(k1 - Lj) + strw1
        Else
            blw = strw1
        End If
        '
        Li = Len(strw2)
        Lj = Li Mod k1
        If Lj > 0 Then
            blset = Space(k1 - Lj) + strw2
        Else
            blset = strw2
        End If
        'lhs,lhp??????
        Lj = (Len(blw) / k1)                    ' Lj??????
        k2 = (Len(blset) / k1)                  ' k2??????

        If Lj > k2 Then
            lw = Lj
        Else
            lw = k2
        End If                     'if
        For Li = lw To 1 Step -1
            s3 = k1 * (Li - 1) + 1
            If Li > Lj Then
                lhs(Li) = 0
            Else
                lhs(Lj - Li + 1) = Val(Mid(blw, s3, k1))
            End If
            If Li > k2 Then
                lhp(Li) = 0
            Else
                lhp(k2 - Li + 1) = Val(Mid(blset, s3, k1))
            End If
            lhd(Li) = 0
        Next                    'for
        '????????????
        lhs(lw + 1) = 0
        lhp(lw + 1) = 0
        lhd(lw + 1) = 0
        lho = 0                                 '???
        For Li = 1 To lw
            ' On a negative block, k3 is borrowed from the next block. With kw = 2, "1000" - "1"
            ' gives 0-1 → 99 with a borrow, then 10-0-1 = 9, so the result is "999".
            s3 = lhs(Li) - lhp(Li) - lho
            If s3 < 0 Then
                lho = 1
                s3 = s3 + k3
            Else
                lho = 0
            End If                              'if
            lhd(Li) = s3
        Next                            'for
        '???????????
        s = ""
        s2 = 0
        For Li = lw To 1 Step -1
            If (s2 = 0 And lhd(Li) = 0) Then
            ElseIf s2 = 1 Then
                blset = Trim(Str(lhd(Li)))
                blset = StrDup(k1 - Len(blset), "0") + blset
                s = s + blset
            Else
                blset = Trim(Str(lhd(Li)))
                s = blset
                s2 = 1
            End If
        Next                        'for
        If s = "" Then s = "0"
        FMN = s                                 'strw3?????
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''
    '##????????????)
    '    ???strw1 * strw2strw3?????kw????? 
    '    strw1, strw2?????????? - 32768 - 32767
    '    ???strw3????
    Function FMU(ByRef strw1 As String, ByRef strw2 As String, ByRef kw As Integer) As String
        ' Schoolbook multiplication in base 10^kw. Long is used so that a block times a block plus
        ' carry fits. A product of Lj and Lc blocks has at most Lj+Lc blocks, which is within the
        ' 2*LL+1 positions zeroed and scanned.
        Dim lhs(10000) As Long
        Dim lho As Long
        Dim lhp(10000) As Long
        Dim lhd(20000) As Long
        Dim lhk(20000) As Long
        Dim s As String
        Dim Li, Lj, Lc, Kb As Long
        Dim k1, k3, LL As Long
        Dim blw As String
        Dim blset As String
        Dim s3, s2 As Long
        '???strw1--> lhs(1)  lhs(2)  ---
        '?kw=4?
        '1234567 +1 ---> lhs(2) = 123lhs(1)=4567
        k1 = kw         ' ????????
        k3 = 10 ^ k1    '????????
        Li = Len(strw1)
        Lj = Li Mod k1
        If Lj > 0 Then
            blw = Space(k1 - Lj) + strw1
        Else
            blw = strw1
        End If
        '
        Li = Len(strw2)
        Lj = Li Mod k1
        If Lj > 0 Then
            blset = Space(k1 - Lj) + strw2
        Else
            blset = strw2
        End If
        'lhs,lhp??????
        Lj = (Len(blw) / k1)                    ' Lj??????
        Lc = (Len(blset) / k1)                  ' Lc??????
        If Lj > Lc Then
            LL = Lj
        Else
            LL = Lc
        End If                           'if
        ' This one loop fills the operand blocks and zeroes every product and scratch slot up to
        ' 2*LL+1. Slots left nonzero by stale data would corrupt the sums below.
        For Li = LL * 2 + 1 To 1 Step -1
            s3 = k1 * (Li - 1) + 1
            If Li > Lj Then
                lhs(Li) = 0
            Else
                lhs(Lj - Li + 1) = Val(Mid(blw, s3, k1))
            End If
            If Li > Lc Then
                lhp(Li) = 0
            Else
                lhp(Lc - Li + 1) = Val(Mid(blset, s3, k1))
            End If
            lhd(Li) = 0
            lhk(Li) = 0
        Next                    'for
        '????????????
        lhs(LL + 1) = 0
        lhp(LL + 1) = 0
        '???Lj*Lc????
        For Li = 1 To Lc
            lho = 0                                 '???
            For Kb = 1 To Lj
                ' Multiplies every lhs block by the single multiplier block lhp(Li), carrying s3 \
                ' k3. With kw = 2, 123 * 45 gives 23*45 = 1035 → 35 with carry 10, then 1*45+10 =
                ' 55, so lhk holds 35, 55.
                s3 = lhs(Kb) * lhp(Li) + lho
                lhk(Kb) = (lhs(Kb) * lhp(Li) + lho) Mod k3  'byte??????????????Lhk???
                lho = s3 \ k3
            Next                ''???????????
            ' The last carry becomes the partial product's top block, so the partial product spans
            ' Lj+1 blocks.
            lhk(Lj + 1) = lho   '??????????????
            lho = 0                                 '???
            For Kb = 1 To Lj + 1
                ' The partial product is added into lhd shifted up by Li-1 blocks. The running
                ' total is below k3^(Lj+Li), so no carry is left after block Lj+Li. For 123*45
                ' this gives lhd = 35, 55, so the result is "5535".
                s3 = lhd(Kb + Li - 1) + lhk(Kb) + lho   ' ??&??
                If s3 >= k3 Then
                    lhd(Kb + Li - 1) = s3 - k3
                    lho = 1
                Else
                    lhd(Kb + Li - 1) = s3
                    lho = 0
                End If                      'if
                ' lhk is cleared as it is consumed, so the next multiplier block starts from
                ' zeros.
                lhk(Kb) = 0
            Next                    'for
        Next                        'for
        '???????????
        s = ""
        s2 = 0
        ' The output is built with the same leading-zero skipping and k1-digit padding as FPL,
        ' scanning all 2*LL+1 product positions.
        For Li = LL * 2 + 1 To 1 Step -1
            If (s2 = 0 And lhd(Li) = 0) Then
            ElseIf s2 = 1 Then
                blset = Trim(Str(lhd(Li)))
                blset = StrDup(CInt(k1) - Len(blset), "0") + blset
                s = s + blset
            Else
                blset = Trim(Str(lhd(Li)))
                s = blset
                s2 = 1
            End If
        Next                        'for
        If s = "" Then s = "0"
        FMU = s                                 'strw3?????
    End Function

    '#########################################################################
    '##??????????)1:??kw???????????????????UG@
    '    ???strw1  strw2?????????? strw3?????kw????? kw????????????
    '    
    '    ???strw3??????
    Function FDIV1(ByRef strw1 As String, ByRef strw2 As String, ByRef kw As Integer) As String
    End Function
    '###############################################
    '##??????????)2???????????????
    '
    Function FDIV2(ByRef strw1 As String, ByRef strw2 As String, ByRef kw As Integer) As String
    End Function


End Module
