' Fills one slice of the three-subscript Fonts table with fixed constants: for first subscript 2
' it writes eight small integers for each second subscript from 0 to 255, which is 2048 cells in
' all. The routine is Private to the partial module FontsDef, so only code in that module can call
' it. It reads nothing, loops nowhere and branches nowhere, so every call leaves slice 2 in the
' same state whatever it held before. Slices with any other first subscript are never touched
' here. Every value written lies between 0 and 63.
Partial Module FontsDef
    ''' <summary>
    ''' Runs straight through 256 statement lines in ascending order of the second subscript, and
    ''' each line sets third subscripts 0 through 7 exactly once. No cell is written twice, so
    ''' reordering the lines would not change the result. If Fonts is an array, its second dimension
    ''' must reach 255 and its third must reach 7 before the call. A smaller allocation stops with
    ''' an index-out-of-range error partway through, leaving the earlier entries written and the
    ''' later ones untouched. Calling the routine again overwrites any runtime edits to slice 2.
    ''' </summary>
    Private Sub DefineFont2()
        ' The colon separators put eight independent assignment statements on one line, one per
        ' third subscript 0 to 7. Entry 0 gets zero in all eight positions, and entries 32, 127
        ' and 144 do too, so four entries carry identical all-zero contents. Because every literal
        ' is an integer between 0 and 63, it converts without overflow to any integral element
        ' type, including Byte.
        Fonts(2, 0, 0) = 0 : Fonts(2, 0, 1) = 0 : Fonts(2, 0, 2) = 0 : Fonts(2, 0, 3) = 0 : Fonts(2, 0, 4) = 0 : Fonts(2, 0, 5) = 0 : Fonts(2, 0, 6) = 0 : Fonts(2, 0, 7) = 0
        ' Entries 1 through 12 draw their values only from 0, 14, 15, 62 and 63. Each of them
        ' keeps three groups of equal values: positions 0-1, positions 2-4 and positions 5-7.
        ' Entry 1, for example, is 14,14 then 62,62,62 then 14,14,14. An edit to a single position
        ' inside a group would be the first place in this run where that pattern does not hold.
        Fonts(2, 1, 0) = 14 : Fonts(2, 1, 1) = 14 : Fonts(2, 1, 2) = 62 : Fonts(2, 1, 3) = 62 : Fonts(2, 1, 4) = 62 : Fonts(2, 1, 5) = 14 : Fonts(2, 1, 6) = 14 : Fonts(2, 1, 7) = 14
        ' Entry 2 is the only entry in the 1 to 12 run whose three groups all hold the same value,
        ' 14 at all eight positions.
        Fonts(2, 2, 0) = 14 : Fonts(2, 2, 1) = 14 : Fonts(2, 2, 2) = 14 : Fonts(2, 2, 3) = 14 : Fonts(2, 2, 4) = 14 : Fonts(2, 2, 5) = 14 : Fonts(2, 2, 6) = 14 : Fonts(2, 2, 7) = 14
        Fonts(2, 3, 0) = 0 : Fonts(2, 3, 1) = 0 : Fonts(2, 3, 2) = 62 : Fonts(2, 3, 3) = 62 : Fonts(2, 3, 4) = 62 : Fonts(2, 3, 5) = 14 : Fonts(2, 3, 6) = 14 : Fonts(2, 3, 7) = 14
        Fonts(2, 4, 0) = 14 : Fonts(2, 4, 1) = 14 : Fonts(2, 4, 2) = 62 : Fonts(2, 4, 3) = 62 : Fonts(2, 4, 4) = 62 : Fonts(2, 4, 5) = 0 : Fonts(2, 4, 6) = 0 : Fonts(2, 4, 7) = 0
        ' Entry 5 is the only entry in this run that uses 15 in its middle group together with 14
        ' in its first group and 0 in its last group.
        Fonts(2, 5, 0) = 14 : Fonts(2, 5, 1) = 14 : Fonts(2, 5, 2) = 15 : Fonts(2, 5, 3) = 15 : Fonts(2, 5, 4) = 15 : Fonts(2, 5, 5) = 0 : Fonts(2, 5, 6) = 0 : Fonts(2, 5, 7) = 0
        Fonts(2, 6, 0) = 0 : Fonts(2, 6, 1) = 0 : Fonts(2, 6, 2) = 63 : Fonts(2, 6, 3) = 63 : Fonts(2, 6, 4) = 63 : Fonts(2, 6, 5) = 0 : Fonts(2, 6, 6) = 0 : Fonts(2, 6, 7) = 0
        Fonts(2, 7, 0) = 0 : Fonts(2, 7, 1) = 0 : Fonts(2, 7, 2) = 15 : Fonts(2, 7, 3) = 15 : Fonts(2, 7, 4) = 15 : Fonts(2, 7, 5) = 14 : Fonts(2, 7, 6) = 14 : Fonts(2, 7, 7) = 14
        ' Entry 8 and entry 3 share the value 62 across positions 2-4 and differ only in positions
        ' 5-7, where entry 8 has 0 and entry 3 has 14.
        Fonts(2, 8, 0) = 0 : Fonts(2, 8, 1) = 0 : Fonts(2, 8, 2) = 62 : Fonts(2, 8, 3) = 62 : Fonts(2, 8, 4) = 62 : Fonts(2, 8, 5) = 0 : Fonts(2, 8, 6) = 0 : Fonts(2, 8, 7) = 0
        Fonts(2, 9, 0) = 0 : Fonts(2, 9, 1) = 0 : Fonts(2, 9, 2) = 14 : Fonts(2, 9, 3) = 14 : Fonts(2, 9, 4) = 14 : Fonts(2, 9, 5) = 14 : Fonts(2, 9, 6) = 14 : Fonts(2, 9, 7) = 14
        Fonts(2, 10, 0) = 14 : Fonts(2, 10, 1) = 14 : Fonts(2, 10, 2) = 14 : Fonts(2, 10, 3) = 14 : Fonts(2, 10, 4) = 14 : Fonts(2, 10, 5) = 0 : Fonts(2, 10, 6) = 0 : Fonts(2, 10, 7) = 0
        Fonts(2, 11, 0) = 0 : Fonts(2, 11, 1) = 0 : Fonts(2, 11, 2) = 15 : Fonts(2, 11, 3) = 15 : Fonts(2, 11, 4) = 15 : Fonts(2, 11, 5) = 0 : Fonts(2, 11, 6) = 0 : Fonts(2, 11, 7) = 0
        Fonts(2, 12, 0) = 14 : Fonts(2, 12, 1) = 14 : Fonts(2, 12, 2) = 15 : Fonts(2, 12, 3) = 15 : Fonts(2, 12, 4) = 15 : Fonts(2, 12, 5) = 14 : Fonts(2, 12, 6) = 14 : Fonts(2, 12, 7) = 14
        ' Entry 13 is the only entry in the file with 63, the largest value written anywhere here,
        ' at all eight positions.
        Fonts(2, 13, 0) = 63 : Fonts(2, 13, 1) = 63 : Fonts(2, 13, 2) = 63 : Fonts(2, 13, 3) = 63 : Fonts(2, 13, 4) = 63 : Fonts(2, 13, 5) = 63 : Fonts(2, 13, 6) = 63 : Fonts(2, 13, 7) = 63
        ' Entries 14 through 25, and entry 27, keep positions 0-1 equal to each other and
        ' positions 5-7 equal to each other, while positions 2-4 vary. Entry 14 is 4,4 then
        ' 63,0,63 then 0,0,0.
        Fonts(2, 14, 0) = 4 : Fonts(2, 14, 1) = 4 : Fonts(2, 14, 2) = 63 : Fonts(2, 14, 3) = 0 : Fonts(2, 14, 4) = 63 : Fonts(2, 14, 5) = 0 : Fonts(2, 14, 6) = 0 : Fonts(2, 14, 7) = 0
        ' Entry 15 has the same middle values as entry 14 (63,0,63), but its 4s sit at positions
        ' 5-7 instead of 0-1.
        Fonts(2, 15, 0) = 0 : Fonts(2, 15, 1) = 0 : Fonts(2, 15, 2) = 63 : Fonts(2, 15, 3) = 0 : Fonts(2, 15, 4) = 63 : Fonts(2, 15, 5) = 4 : Fonts(2, 15, 6) = 4 : Fonts(2, 15, 7) = 4
        ' Entry 16 pairs 58 at positions 2 and 4 with 2 at position 3, and has 10 at both ends.
        ' Entries 18 and 19 each replace one of those 58s with 62 and zero one end group.
        Fonts(2, 16, 0) = 10 : Fonts(2, 16, 1) = 10 : Fonts(2, 16, 2) = 58 : Fonts(2, 16, 3) = 2 : Fonts(2, 16, 4) = 58 : Fonts(2, 16, 5) = 10 : Fonts(2, 16, 6) = 10 : Fonts(2, 16, 7) = 10
        ' Entry 17 holds 10 at all eight positions, so it has no distinct middle group.
        Fonts(2, 17, 0) = 10 : Fonts(2, 17, 1) = 10 : Fonts(2, 17, 2) = 10 : Fonts(2, 17, 3) = 10 : Fonts(2, 17, 4) = 10 : Fonts(2, 17, 5) = 10 : Fonts(2, 17, 6) = 10 : Fonts(2, 17, 7) = 10
        Fonts(2, 18, 0) = 0 : Fonts(2, 18, 1) = 0 : Fonts(2, 18, 2) = 62 : Fonts(2, 18, 3) = 2 : Fonts(2, 18, 4) = 58 : Fonts(2, 18, 5) = 10 : Fonts(2, 18, 6) = 10 : Fonts(2, 18, 7) = 10
        Fonts(2, 19, 0) = 10 : Fonts(2, 19, 1) = 10 : Fonts(2, 19, 2) = 58 : Fonts(2, 19, 3) = 2 : Fonts(2, 19, 4) = 62 : Fonts(2, 19, 5) = 0 : Fonts(2, 19, 6) = 0 : Fonts(2, 19, 7) = 0
        ' Entries 20 and 21 both hold 8 at position 3, but 11 and 15 swap between positions 2 and
        ' 4, and the nonzero outer group moves from positions 0-1 to positions 5-7.
        Fonts(2, 20, 0) = 10 : Fonts(2, 20, 1) = 10 : Fonts(2, 20, 2) = 11 : Fonts(2, 20, 3) = 8 : Fonts(2, 20, 4) = 15 : Fonts(2, 20, 5) = 0 : Fonts(2, 20, 6) = 0 : Fonts(2, 20, 7) = 0
        Fonts(2, 21, 0) = 0 : Fonts(2, 21, 1) = 0 : Fonts(2, 21, 2) = 15 : Fonts(2, 21, 3) = 8 : Fonts(2, 21, 4) = 11 : Fonts(2, 21, 5) = 10 : Fonts(2, 21, 6) = 10 : Fonts(2, 21, 7) = 10
        ' Entries 22 and 23 mirror the arrangement of entries 20 and 21 using 59 and 63 around a 0
        ' at position 3.
        Fonts(2, 22, 0) = 10 : Fonts(2, 22, 1) = 10 : Fonts(2, 22, 2) = 59 : Fonts(2, 22, 3) = 0 : Fonts(2, 22, 4) = 63 : Fonts(2, 22, 5) = 0 : Fonts(2, 22, 6) = 0 : Fonts(2, 22, 7) = 0
        Fonts(2, 23, 0) = 0 : Fonts(2, 23, 1) = 0 : Fonts(2, 23, 2) = 63 : Fonts(2, 23, 3) = 0 : Fonts(2, 23, 4) = 59 : Fonts(2, 23, 5) = 10 : Fonts(2, 23, 6) = 10 : Fonts(2, 23, 7) = 10
        Fonts(2, 24, 0) = 10 : Fonts(2, 24, 1) = 10 : Fonts(2, 24, 2) = 11 : Fonts(2, 24, 3) = 8 : Fonts(2, 24, 4) = 11 : Fonts(2, 24, 5) = 10 : Fonts(2, 24, 6) = 10 : Fonts(2, 24, 7) = 10
        ' Entry 25 has 63 at positions 2 and 4 and zero everywhere else, so it matches entries 14
        ' and 15 without their 4s.
        Fonts(2, 25, 0) = 0 : Fonts(2, 25, 1) = 0 : Fonts(2, 25, 2) = 63 : Fonts(2, 25, 3) = 0 : Fonts(2, 25, 4) = 63 : Fonts(2, 25, 5) = 0 : Fonts(2, 25, 6) = 0 : Fonts(2, 25, 7) = 0
        ' Entry 26 is the one entry in the 14 to 27 run that breaks the grouped pattern. It
        ' alternates 42 and 21 across all eight positions, and each adjacent pair sums to 63.
        Fonts(2, 26, 0) = 42 : Fonts(2, 26, 1) = 21 : Fonts(2, 26, 2) = 42 : Fonts(2, 26, 3) = 21 : Fonts(2, 26, 4) = 42 : Fonts(2, 26, 5) = 21 : Fonts(2, 26, 6) = 42 : Fonts(2, 26, 7) = 21
        ' Entry 27 combines the 59,0,59 middle of entries 22 and 23 with 10 in both outer groups.
        Fonts(2, 27, 0) = 10 : Fonts(2, 27, 1) = 10 : Fonts(2, 27, 2) = 59 : Fonts(2, 27, 3) = 0 : Fonts(2, 27, 4) = 59 : Fonts(2, 27, 5) = 10 : Fonts(2, 27, 6) = 10 : Fonts(2, 27, 7) = 10
        ' Entries 28 and 29 share 4 at position 0, 27 at position 6 and 17 at position 7. Entry 29
        ' fills positions 1-5 with larger values (14, then 31 at four positions).
        Fonts(2, 28, 0) = 4 : Fonts(2, 28, 1) = 10 : Fonts(2, 28, 2) = 17 : Fonts(2, 28, 3) = 17 : Fonts(2, 28, 4) = 17 : Fonts(2, 28, 5) = 21 : Fonts(2, 28, 6) = 27 : Fonts(2, 28, 7) = 17
        Fonts(2, 29, 0) = 4 : Fonts(2, 29, 1) = 14 : Fonts(2, 29, 2) = 31 : Fonts(2, 29, 3) = 31 : Fonts(2, 29, 4) = 31 : Fonts(2, 29, 5) = 31 : Fonts(2, 29, 6) = 27 : Fonts(2, 29, 7) = 17
        ' Entries 30 and 31 include values above 31 (44, 41, 37, 33 and 45), which the 33 to 126
        ' run below never uses.
        Fonts(2, 30, 0) = 4 : Fonts(2, 30, 1) = 4 : Fonts(2, 30, 2) = 4 : Fonts(2, 30, 3) = 44 : Fonts(2, 30, 4) = 18 : Fonts(2, 30, 5) = 41 : Fonts(2, 30, 6) = 37 : Fonts(2, 30, 7) = 33
        Fonts(2, 31, 0) = 18 : Fonts(2, 31, 1) = 45 : Fonts(2, 31, 2) = 33 : Fonts(2, 31, 3) = 33 : Fonts(2, 31, 4) = 18 : Fonts(2, 31, 5) = 12 : Fonts(2, 31, 6) = 4 : Fonts(2, 31, 7) = 4
        ' Entry 32 is all zero, the same as entries 0, 127 and 144.
        Fonts(2, 32, 0) = 0 : Fonts(2, 32, 1) = 0 : Fonts(2, 32, 2) = 0 : Fonts(2, 32, 3) = 0 : Fonts(2, 32, 4) = 0 : Fonts(2, 32, 5) = 0 : Fonts(2, 32, 6) = 0 : Fonts(2, 32, 7) = 0
        ' From entry 33 through entry 126, position 7 is 0 in every entry and no value exceeds 31.
        ' A larger value or a nonzero position 7 written here would be the first in that range.
        Fonts(2, 33, 0) = 4 : Fonts(2, 33, 1) = 4 : Fonts(2, 33, 2) = 4 : Fonts(2, 33, 3) = 4 : Fonts(2, 33, 4) = 0 : Fonts(2, 33, 5) = 0 : Fonts(2, 33, 6) = 4 : Fonts(2, 33, 7) = 0
        ' Entry 34 has 10 at positions 0-2 and zero in positions 3-7.
        Fonts(2, 34, 0) = 10 : Fonts(2, 34, 1) = 10 : Fonts(2, 34, 2) = 10 : Fonts(2, 34, 3) = 0 : Fonts(2, 34, 4) = 0 : Fonts(2, 34, 5) = 0 : Fonts(2, 34, 6) = 0 : Fonts(2, 34, 7) = 0
        Fonts(2, 35, 0) = 10 : Fonts(2, 35, 1) = 10 : Fonts(2, 35, 2) = 31 : Fonts(2, 35, 3) = 10 : Fonts(2, 35, 4) = 31 : Fonts(2, 35, 5) = 10 : Fonts(2, 35, 6) = 10 : Fonts(2, 35, 7) = 0
        Fonts(2, 36, 0) = 4 : Fonts(2, 36, 1) = 15 : Fonts(2, 36, 2) = 20 : Fonts(2, 36, 3) = 14 : Fonts(2, 36, 4) = 5 : Fonts(2, 36, 5) = 30 : Fonts(2, 36, 6) = 4 : Fonts(2, 36, 7) = 0
        Fonts(2, 37, 0) = 24 : Fonts(2, 37, 1) = 25 : Fonts(2, 37, 2) = 2 : Fonts(2, 37, 3) = 4 : Fonts(2, 37, 4) = 8 : Fonts(2, 37, 5) = 19 : Fonts(2, 37, 6) = 3 : Fonts(2, 37, 7) = 0
        Fonts(2, 38, 0) = 12 : Fonts(2, 38, 1) = 18 : Fonts(2, 38, 2) = 20 : Fonts(2, 38, 3) = 8 : Fonts(2, 38, 4) = 21 : Fonts(2, 38, 5) = 18 : Fonts(2, 38, 6) = 13 : Fonts(2, 38, 7) = 0
        Fonts(2, 39, 0) = 12 : Fonts(2, 39, 1) = 4 : Fonts(2, 39, 2) = 8 : Fonts(2, 39, 3) = 0 : Fonts(2, 39, 4) = 0 : Fonts(2, 39, 5) = 0 : Fonts(2, 39, 6) = 0 : Fonts(2, 39, 7) = 0
        ' Entries 40 and 41 both hold 4 at positions 1 and 5 and 0 at position 7. Where one has 2,
        ' the other has 8, and position by position they exchange those two values.
        Fonts(2, 40, 0) = 2 : Fonts(2, 40, 1) = 4 : Fonts(2, 40, 2) = 8 : Fonts(2, 40, 3) = 8 : Fonts(2, 40, 4) = 8 : Fonts(2, 40, 5) = 4 : Fonts(2, 40, 6) = 2 : Fonts(2, 40, 7) = 0
        Fonts(2, 41, 0) = 8 : Fonts(2, 41, 1) = 4 : Fonts(2, 41, 2) = 2 : Fonts(2, 41, 3) = 2 : Fonts(2, 41, 4) = 2 : Fonts(2, 41, 5) = 4 : Fonts(2, 41, 6) = 8 : Fonts(2, 41, 7) = 0
        Fonts(2, 42, 0) = 0 : Fonts(2, 42, 1) = 4 : Fonts(2, 42, 2) = 21 : Fonts(2, 42, 3) = 14 : Fonts(2, 42, 4) = 21 : Fonts(2, 42, 5) = 4 : Fonts(2, 42, 6) = 0 : Fonts(2, 42, 7) = 0
        Fonts(2, 43, 0) = 0 : Fonts(2, 43, 1) = 4 : Fonts(2, 43, 2) = 4 : Fonts(2, 43, 3) = 31 : Fonts(2, 43, 4) = 4 : Fonts(2, 43, 5) = 4 : Fonts(2, 43, 6) = 0 : Fonts(2, 43, 7) = 0
        ' Entries 44 and 46 keep positions 0-3 at zero and carry their nonzero values only in
        ' positions 4-6.
        Fonts(2, 44, 0) = 0 : Fonts(2, 44, 1) = 0 : Fonts(2, 44, 2) = 0 : Fonts(2, 44, 3) = 0 : Fonts(2, 44, 4) = 12 : Fonts(2, 44, 5) = 4 : Fonts(2, 44, 6) = 8 : Fonts(2, 44, 7) = 0
        ' Entry 45 has a single nonzero value, 31, at position 3. Entry 95 holds 31 only at
        ' position 6.
        Fonts(2, 45, 0) = 0 : Fonts(2, 45, 1) = 0 : Fonts(2, 45, 2) = 0 : Fonts(2, 45, 3) = 31 : Fonts(2, 45, 4) = 0 : Fonts(2, 45, 5) = 0 : Fonts(2, 45, 6) = 0 : Fonts(2, 45, 7) = 0
        Fonts(2, 46, 0) = 0 : Fonts(2, 46, 1) = 0 : Fonts(2, 46, 2) = 0 : Fonts(2, 46, 3) = 0 : Fonts(2, 46, 4) = 0 : Fonts(2, 46, 5) = 12 : Fonts(2, 46, 6) = 12 : Fonts(2, 46, 7) = 0
        ' Entries 47 and 92 each place one power of two per position across positions 1 to 5.
        ' Entry 47 ascends from 1 to 16 and entry 92 descends from 16 to 1.
        Fonts(2, 47, 0) = 0 : Fonts(2, 47, 1) = 1 : Fonts(2, 47, 2) = 2 : Fonts(2, 47, 3) = 4 : Fonts(2, 47, 4) = 8 : Fonts(2, 47, 5) = 16 : Fonts(2, 47, 6) = 0 : Fonts(2, 47, 7) = 0
        ' Entries 48 through 57 each use position 7 as 0, as the run rule above requires. Entry 56
        ' reads the same from position 0 to 6 as from 6 back to 0 (14,17,17,14,17,17,14).
        Fonts(2, 48, 0) = 14 : Fonts(2, 48, 1) = 17 : Fonts(2, 48, 2) = 19 : Fonts(2, 48, 3) = 21 : Fonts(2, 48, 4) = 25 : Fonts(2, 48, 5) = 17 : Fonts(2, 48, 6) = 14 : Fonts(2, 48, 7) = 0
        Fonts(2, 49, 0) = 4 : Fonts(2, 49, 1) = 12 : Fonts(2, 49, 2) = 4 : Fonts(2, 49, 3) = 4 : Fonts(2, 49, 4) = 4 : Fonts(2, 49, 5) = 4 : Fonts(2, 49, 6) = 14 : Fonts(2, 49, 7) = 0
        Fonts(2, 50, 0) = 14 : Fonts(2, 50, 1) = 17 : Fonts(2, 50, 2) = 1 : Fonts(2, 50, 3) = 2 : Fonts(2, 50, 4) = 4 : Fonts(2, 50, 5) = 8 : Fonts(2, 50, 6) = 31 : Fonts(2, 50, 7) = 0
        Fonts(2, 51, 0) = 31 : Fonts(2, 51, 1) = 2 : Fonts(2, 51, 2) = 4 : Fonts(2, 51, 3) = 2 : Fonts(2, 51, 4) = 1 : Fonts(2, 51, 5) = 17 : Fonts(2, 51, 6) = 14 : Fonts(2, 51, 7) = 0
        Fonts(2, 52, 0) = 2 : Fonts(2, 52, 1) = 6 : Fonts(2, 52, 2) = 10 : Fonts(2, 52, 3) = 18 : Fonts(2, 52, 4) = 31 : Fonts(2, 52, 5) = 2 : Fonts(2, 52, 6) = 2 : Fonts(2, 52, 7) = 0
        Fonts(2, 53, 0) = 31 : Fonts(2, 53, 1) = 16 : Fonts(2, 53, 2) = 30 : Fonts(2, 53, 3) = 1 : Fonts(2, 53, 4) = 1 : Fonts(2, 53, 5) = 17 : Fonts(2, 53, 6) = 14 : Fonts(2, 53, 7) = 0
        Fonts(2, 54, 0) = 6 : Fonts(2, 54, 1) = 8 : Fonts(2, 54, 2) = 16 : Fonts(2, 54, 3) = 30 : Fonts(2, 54, 4) = 17 : Fonts(2, 54, 5) = 17 : Fonts(2, 54, 6) = 14 : Fonts(2, 54, 7) = 0
        Fonts(2, 55, 0) = 31 : Fonts(2, 55, 1) = 1 : Fonts(2, 55, 2) = 2 : Fonts(2, 55, 3) = 4 : Fonts(2, 55, 4) = 4 : Fonts(2, 55, 5) = 4 : Fonts(2, 55, 6) = 4 : Fonts(2, 55, 7) = 0
        ' Entry 56 is the symmetric case noted above. Changing one of its outer values would break
        ' that mirror across position 3.
        Fonts(2, 56, 0) = 14 : Fonts(2, 56, 1) = 17 : Fonts(2, 56, 2) = 17 : Fonts(2, 56, 3) = 14 : Fonts(2, 56, 4) = 17 : Fonts(2, 56, 5) = 17 : Fonts(2, 56, 6) = 14 : Fonts(2, 56, 7) = 0
        Fonts(2, 57, 0) = 14 : Fonts(2, 57, 1) = 17 : Fonts(2, 57, 2) = 17 : Fonts(2, 57, 3) = 15 : Fonts(2, 57, 4) = 1 : Fonts(2, 57, 5) = 2 : Fonts(2, 57, 6) = 12 : Fonts(2, 57, 7) = 0
        ' Entries 58 and 59 share 12 at positions 1, 2 and 4 and zero at 0, 3 and 7. They differ
        ' only at positions 5 and 6.
        Fonts(2, 58, 0) = 0 : Fonts(2, 58, 1) = 12 : Fonts(2, 58, 2) = 12 : Fonts(2, 58, 3) = 0 : Fonts(2, 58, 4) = 12 : Fonts(2, 58, 5) = 12 : Fonts(2, 58, 6) = 0 : Fonts(2, 58, 7) = 0
        Fonts(2, 59, 0) = 0 : Fonts(2, 59, 1) = 12 : Fonts(2, 59, 2) = 12 : Fonts(2, 59, 3) = 0 : Fonts(2, 59, 4) = 12 : Fonts(2, 59, 5) = 4 : Fonts(2, 59, 6) = 8 : Fonts(2, 59, 7) = 0
        ' Entries 60 and 62 both keep 4 at positions 1 and 5. At positions 0, 2, 4 and 6 they
        ' exchange 2 and 8, and at position 3 entry 60 has 16 where entry 62 has 1.
        Fonts(2, 60, 0) = 2 : Fonts(2, 60, 1) = 4 : Fonts(2, 60, 2) = 8 : Fonts(2, 60, 3) = 16 : Fonts(2, 60, 4) = 8 : Fonts(2, 60, 5) = 4 : Fonts(2, 60, 6) = 2 : Fonts(2, 60, 7) = 0
        ' Entry 61 repeats 31 at positions 2 and 4 with zero elsewhere, the same layout as entry
        ' 25 but using 31 instead of 63.
        Fonts(2, 61, 0) = 0 : Fonts(2, 61, 1) = 0 : Fonts(2, 61, 2) = 31 : Fonts(2, 61, 3) = 0 : Fonts(2, 61, 4) = 31 : Fonts(2, 61, 5) = 0 : Fonts(2, 61, 6) = 0 : Fonts(2, 61, 7) = 0
        Fonts(2, 62, 0) = 8 : Fonts(2, 62, 1) = 4 : Fonts(2, 62, 2) = 2 : Fonts(2, 62, 3) = 1 : Fonts(2, 62, 4) = 2 : Fonts(2, 62, 5) = 4 : Fonts(2, 62, 6) = 8 : Fonts(2, 62, 7) = 0
        Fonts(2, 63, 0) = 14 : Fonts(2, 63, 1) = 17 : Fonts(2, 63, 2) = 1 : Fonts(2, 63, 3) = 2 : Fonts(2, 63, 4) = 4 : Fonts(2, 63, 5) = 0 : Fonts(2, 63, 6) = 4 : Fonts(2, 63, 7) = 0
        Fonts(2, 64, 0) = 14 : Fonts(2, 64, 1) = 17 : Fonts(2, 64, 2) = 1 : Fonts(2, 64, 3) = 13 : Fonts(2, 64, 4) = 21 : Fonts(2, 64, 5) = 21 : Fonts(2, 64, 6) = 14 : Fonts(2, 64, 7) = 0
        ' Entries 65 through 90 all end with 0 at position 7, and several reuse 17 and 31 heavily.
        ' Entry 72 (lines below) is 17 at every position 0-6 except 31 at position 3.
        Fonts(2, 65, 0) = 14 : Fonts(2, 65, 1) = 17 : Fonts(2, 65, 2) = 17 : Fonts(2, 65, 3) = 17 : Fonts(2, 65, 4) = 31 : Fonts(2, 65, 5) = 17 : Fonts(2, 65, 6) = 17 : Fonts(2, 65, 7) = 0
        Fonts(2, 66, 0) = 30 : Fonts(2, 66, 1) = 9 : Fonts(2, 66, 2) = 9 : Fonts(2, 66, 3) = 14 : Fonts(2, 66, 4) = 9 : Fonts(2, 66, 5) = 9 : Fonts(2, 66, 6) = 30 : Fonts(2, 66, 7) = 0
        Fonts(2, 67, 0) = 14 : Fonts(2, 67, 1) = 17 : Fonts(2, 67, 2) = 16 : Fonts(2, 67, 3) = 16 : Fonts(2, 67, 4) = 16 : Fonts(2, 67, 5) = 17 : Fonts(2, 67, 6) = 14 : Fonts(2, 67, 7) = 0
        Fonts(2, 68, 0) = 30 : Fonts(2, 68, 1) = 9 : Fonts(2, 68, 2) = 9 : Fonts(2, 68, 3) = 9 : Fonts(2, 68, 4) = 9 : Fonts(2, 68, 5) = 9 : Fonts(2, 68, 6) = 30 : Fonts(2, 68, 7) = 0
        ' Entries 69 and 70 differ only at position 6, where entry 69 has 31 and entry 70 has 16.
        Fonts(2, 69, 0) = 31 : Fonts(2, 69, 1) = 16 : Fonts(2, 69, 2) = 16 : Fonts(2, 69, 3) = 30 : Fonts(2, 69, 4) = 16 : Fonts(2, 69, 5) = 16 : Fonts(2, 69, 6) = 31 : Fonts(2, 69, 7) = 0
        Fonts(2, 70, 0) = 31 : Fonts(2, 70, 1) = 16 : Fonts(2, 70, 2) = 16 : Fonts(2, 70, 3) = 30 : Fonts(2, 70, 4) = 16 : Fonts(2, 70, 5) = 16 : Fonts(2, 70, 6) = 16 : Fonts(2, 70, 7) = 0
        Fonts(2, 71, 0) = 14 : Fonts(2, 71, 1) = 17 : Fonts(2, 71, 2) = 16 : Fonts(2, 71, 3) = 19 : Fonts(2, 71, 4) = 17 : Fonts(2, 71, 5) = 17 : Fonts(2, 71, 6) = 15 : Fonts(2, 71, 7) = 0
        Fonts(2, 72, 0) = 17 : Fonts(2, 72, 1) = 17 : Fonts(2, 72, 2) = 17 : Fonts(2, 72, 3) = 31 : Fonts(2, 72, 4) = 17 : Fonts(2, 72, 5) = 17 : Fonts(2, 72, 6) = 17 : Fonts(2, 72, 7) = 0
        ' Entry 73 is 14 at positions 0 and 6 with 4 in between. Entries 205 and 206 keep that 4
        ' run but with 31 at both ends.
        Fonts(2, 73, 0) = 14 : Fonts(2, 73, 1) = 4 : Fonts(2, 73, 2) = 4 : Fonts(2, 73, 3) = 4 : Fonts(2, 73, 4) = 4 : Fonts(2, 73, 5) = 4 : Fonts(2, 73, 6) = 14 : Fonts(2, 73, 7) = 0
        Fonts(2, 74, 0) = 7 : Fonts(2, 74, 1) = 2 : Fonts(2, 74, 2) = 2 : Fonts(2, 74, 3) = 2 : Fonts(2, 74, 4) = 2 : Fonts(2, 74, 5) = 18 : Fonts(2, 74, 6) = 12 : Fonts(2, 74, 7) = 0
        Fonts(2, 75, 0) = 17 : Fonts(2, 75, 1) = 18 : Fonts(2, 75, 2) = 20 : Fonts(2, 75, 3) = 24 : Fonts(2, 75, 4) = 20 : Fonts(2, 75, 5) = 18 : Fonts(2, 75, 6) = 17 : Fonts(2, 75, 7) = 0
        ' Entry 76 holds 16 at positions 0-5 and 31 at position 6.
        Fonts(2, 76, 0) = 16 : Fonts(2, 76, 1) = 16 : Fonts(2, 76, 2) = 16 : Fonts(2, 76, 3) = 16 : Fonts(2, 76, 4) = 16 : Fonts(2, 76, 5) = 16 : Fonts(2, 76, 6) = 31 : Fonts(2, 76, 7) = 0
        Fonts(2, 77, 0) = 17 : Fonts(2, 77, 1) = 27 : Fonts(2, 77, 2) = 21 : Fonts(2, 77, 3) = 21 : Fonts(2, 77, 4) = 17 : Fonts(2, 77, 5) = 17 : Fonts(2, 77, 6) = 17 : Fonts(2, 77, 7) = 0
        Fonts(2, 78, 0) = 17 : Fonts(2, 78, 1) = 25 : Fonts(2, 78, 2) = 25 : Fonts(2, 78, 3) = 21 : Fonts(2, 78, 4) = 19 : Fonts(2, 78, 5) = 19 : Fonts(2, 78, 6) = 17 : Fonts(2, 78, 7) = 0
        ' Entry 79 holds 14 at positions 0 and 6 and 17 at positions 1-5.
        Fonts(2, 79, 0) = 14 : Fonts(2, 79, 1) = 17 : Fonts(2, 79, 2) = 17 : Fonts(2, 79, 3) = 17 : Fonts(2, 79, 4) = 17 : Fonts(2, 79, 5) = 17 : Fonts(2, 79, 6) = 14 : Fonts(2, 79, 7) = 0
        Fonts(2, 80, 0) = 30 : Fonts(2, 80, 1) = 17 : Fonts(2, 80, 2) = 17 : Fonts(2, 80, 3) = 30 : Fonts(2, 80, 4) = 16 : Fonts(2, 80, 5) = 16 : Fonts(2, 80, 6) = 16 : Fonts(2, 80, 7) = 0
        Fonts(2, 81, 0) = 14 : Fonts(2, 81, 1) = 17 : Fonts(2, 81, 2) = 17 : Fonts(2, 81, 3) = 17 : Fonts(2, 81, 4) = 21 : Fonts(2, 81, 5) = 18 : Fonts(2, 81, 6) = 13 : Fonts(2, 81, 7) = 0
        Fonts(2, 82, 0) = 30 : Fonts(2, 82, 1) = 17 : Fonts(2, 82, 2) = 17 : Fonts(2, 82, 3) = 30 : Fonts(2, 82, 4) = 20 : Fonts(2, 82, 5) = 18 : Fonts(2, 82, 6) = 17 : Fonts(2, 82, 7) = 0
        Fonts(2, 83, 0) = 14 : Fonts(2, 83, 1) = 17 : Fonts(2, 83, 2) = 16 : Fonts(2, 83, 3) = 14 : Fonts(2, 83, 4) = 1 : Fonts(2, 83, 5) = 17 : Fonts(2, 83, 6) = 14 : Fonts(2, 83, 7) = 0
        Fonts(2, 84, 0) = 31 : Fonts(2, 84, 1) = 4 : Fonts(2, 84, 2) = 4 : Fonts(2, 84, 3) = 4 : Fonts(2, 84, 4) = 4 : Fonts(2, 84, 5) = 4 : Fonts(2, 84, 6) = 4 : Fonts(2, 84, 7) = 0
        ' Entry 85 holds 17 at positions 0-5 and 14 at position 6. Its positions 2-7 reappear
        ' unchanged in entries 218, 219 and 220.
        Fonts(2, 85, 0) = 17 : Fonts(2, 85, 1) = 17 : Fonts(2, 85, 2) = 17 : Fonts(2, 85, 3) = 17 : Fonts(2, 85, 4) = 17 : Fonts(2, 85, 5) = 17 : Fonts(2, 85, 6) = 14 : Fonts(2, 85, 7) = 0
        Fonts(2, 86, 0) = 17 : Fonts(2, 86, 1) = 17 : Fonts(2, 86, 2) = 17 : Fonts(2, 86, 3) = 17 : Fonts(2, 86, 4) = 17 : Fonts(2, 86, 5) = 10 : Fonts(2, 86, 6) = 4 : Fonts(2, 86, 7) = 0
        ' Entries 91 and 93 share 14 at positions 0 and 6 and a constant middle, 8 for entry 91
        ' and 2 for entry 93.
        Fonts(2, 87, 0) = 17 : Fonts(2, 87, 1) = 17 : Fonts(2, 87, 2) = 17 : Fonts(2, 87, 3) = 21 : Fonts(2, 87, 4) = 21 : Fonts(2, 87, 5) = 27 : Fonts(2, 87, 6) = 17 : Fonts(2, 87, 7) = 0
        Fonts(2, 88, 0) = 17 : Fonts(2, 88, 1) = 17 : Fonts(2, 88, 2) = 10 : Fonts(2, 88, 3) = 4 : Fonts(2, 88, 4) = 10 : Fonts(2, 88, 5) = 17 : Fonts(2, 88, 6) = 17 : Fonts(2, 88, 7) = 0
        Fonts(2, 89, 0) = 17 : Fonts(2, 89, 1) = 17 : Fonts(2, 89, 2) = 17 : Fonts(2, 89, 3) = 10 : Fonts(2, 89, 4) = 4 : Fonts(2, 89, 5) = 4 : Fonts(2, 89, 6) = 4 : Fonts(2, 89, 7) = 0
        Fonts(2, 90, 0) = 31 : Fonts(2, 90, 1) = 1 : Fonts(2, 90, 2) = 2 : Fonts(2, 90, 3) = 4 : Fonts(2, 90, 4) = 8 : Fonts(2, 90, 5) = 16 : Fonts(2, 90, 6) = 31 : Fonts(2, 90, 7) = 0
        Fonts(2, 91, 0) = 14 : Fonts(2, 91, 1) = 8 : Fonts(2, 91, 2) = 8 : Fonts(2, 91, 3) = 8 : Fonts(2, 91, 4) = 8 : Fonts(2, 91, 5) = 8 : Fonts(2, 91, 6) = 14 : Fonts(2, 91, 7) = 0
        Fonts(2, 92, 0) = 0 : Fonts(2, 92, 1) = 16 : Fonts(2, 92, 2) = 8 : Fonts(2, 92, 3) = 4 : Fonts(2, 92, 4) = 2 : Fonts(2, 92, 5) = 1 : Fonts(2, 92, 6) = 0 : Fonts(2, 92, 7) = 0
        Fonts(2, 93, 0) = 14 : Fonts(2, 93, 1) = 2 : Fonts(2, 93, 2) = 2 : Fonts(2, 93, 3) = 2 : Fonts(2, 93, 4) = 2 : Fonts(2, 93, 5) = 2 : Fonts(2, 93, 6) = 14 : Fonts(2, 93, 7) = 0
        Fonts(2, 94, 0) = 4 : Fonts(2, 94, 1) = 10 : Fonts(2, 94, 2) = 17 : Fonts(2, 94, 3) = 0 : Fonts(2, 94, 4) = 0 : Fonts(2, 94, 5) = 0 : Fonts(2, 94, 6) = 0 : Fonts(2, 94, 7) = 0
        ' Entry 95 is zero except for 31 at position 6.
        Fonts(2, 95, 0) = 0 : Fonts(2, 95, 1) = 0 : Fonts(2, 95, 2) = 0 : Fonts(2, 95, 3) = 0 : Fonts(2, 95, 4) = 0 : Fonts(2, 95, 5) = 0 : Fonts(2, 95, 6) = 31 : Fonts(2, 95, 7) = 0
        Fonts(2, 96, 0) = 16 : Fonts(2, 96, 1) = 8 : Fonts(2, 96, 2) = 4 : Fonts(2, 96, 3) = 0 : Fonts(2, 96, 4) = 0 : Fonts(2, 96, 5) = 0 : Fonts(2, 96, 6) = 0 : Fonts(2, 96, 7) = 0
        ' Entry 97's positions 2-7 (14,1,15,17,15,0) are repeated unchanged in entries 225 through
        ' 228, which differ only in positions 0-1.
        Fonts(2, 97, 0) = 0 : Fonts(2, 97, 1) = 0 : Fonts(2, 97, 2) = 14 : Fonts(2, 97, 3) = 1 : Fonts(2, 97, 4) = 15 : Fonts(2, 97, 5) = 17 : Fonts(2, 97, 6) = 15 : Fonts(2, 97, 7) = 0
        Fonts(2, 98, 0) = 16 : Fonts(2, 98, 1) = 16 : Fonts(2, 98, 2) = 22 : Fonts(2, 98, 3) = 25 : Fonts(2, 98, 4) = 17 : Fonts(2, 98, 5) = 17 : Fonts(2, 98, 6) = 30 : Fonts(2, 98, 7) = 0
        ' Entry 99's positions 2-7 (14,17,16,17,14,0) reappear in entries 198, 200, 230 and 232.
        ' Entries 198 and 230 are identical in all eight positions, and so are entries 200 and
        ' 232.
        Fonts(2, 99, 0) = 0 : Fonts(2, 99, 1) = 0 : Fonts(2, 99, 2) = 14 : Fonts(2, 99, 3) = 17 : Fonts(2, 99, 4) = 16 : Fonts(2, 99, 5) = 17 : Fonts(2, 99, 6) = 14 : Fonts(2, 99, 7) = 0
        Fonts(2, 100, 0) = 1 : Fonts(2, 100, 1) = 1 : Fonts(2, 100, 2) = 13 : Fonts(2, 100, 3) = 19 : Fonts(2, 100, 4) = 17 : Fonts(2, 100, 5) = 17 : Fonts(2, 100, 6) = 15 : Fonts(2, 100, 7) = 0
        ' Entry 101's positions 2-7 reappear in entries 233, 235 and 236. Entry 234 equals entry
        ' 101 except for 3 instead of 0 at position 7.
        Fonts(2, 101, 0) = 0 : Fonts(2, 101, 1) = 0 : Fonts(2, 101, 2) = 14 : Fonts(2, 101, 3) = 17 : Fonts(2, 101, 4) = 30 : Fonts(2, 101, 5) = 16 : Fonts(2, 101, 6) = 14 : Fonts(2, 101, 7) = 0
        Fonts(2, 102, 0) = 2 : Fonts(2, 102, 1) = 5 : Fonts(2, 102, 2) = 4 : Fonts(2, 102, 3) = 14 : Fonts(2, 102, 4) = 4 : Fonts(2, 102, 5) = 4 : Fonts(2, 102, 6) = 4 : Fonts(2, 102, 7) = 0
        Fonts(2, 103, 0) = 0 : Fonts(2, 103, 1) = 13 : Fonts(2, 103, 2) = 19 : Fonts(2, 103, 3) = 19 : Fonts(2, 103, 4) = 13 : Fonts(2, 103, 5) = 1 : Fonts(2, 103, 6) = 14 : Fonts(2, 103, 7) = 0
        Fonts(2, 104, 0) = 16 : Fonts(2, 104, 1) = 16 : Fonts(2, 104, 2) = 22 : Fonts(2, 104, 3) = 25 : Fonts(2, 104, 4) = 17 : Fonts(2, 104, 5) = 17 : Fonts(2, 104, 6) = 17 : Fonts(2, 104, 7) = 0
        Fonts(2, 105, 0) = 4 : Fonts(2, 105, 1) = 0 : Fonts(2, 105, 2) = 12 : Fonts(2, 105, 3) = 4 : Fonts(2, 105, 4) = 4 : Fonts(2, 105, 5) = 4 : Fonts(2, 105, 6) = 14 : Fonts(2, 105, 7) = 0
        Fonts(2, 106, 0) = 2 : Fonts(2, 106, 1) = 0 : Fonts(2, 106, 2) = 6 : Fonts(2, 106, 3) = 2 : Fonts(2, 106, 4) = 2 : Fonts(2, 106, 5) = 18 : Fonts(2, 106, 6) = 12 : Fonts(2, 106, 7) = 0
        Fonts(2, 107, 0) = 8 : Fonts(2, 107, 1) = 8 : Fonts(2, 107, 2) = 9 : Fonts(2, 107, 3) = 10 : Fonts(2, 107, 4) = 12 : Fonts(2, 107, 5) = 10 : Fonts(2, 107, 6) = 9 : Fonts(2, 107, 7) = 0
        Fonts(2, 108, 0) = 12 : Fonts(2, 108, 1) = 4 : Fonts(2, 108, 2) = 4 : Fonts(2, 108, 3) = 4 : Fonts(2, 108, 4) = 4 : Fonts(2, 108, 5) = 4 : Fonts(2, 108, 6) = 14 : Fonts(2, 108, 7) = 0
        Fonts(2, 109, 0) = 0 : Fonts(2, 109, 1) = 0 : Fonts(2, 109, 2) = 26 : Fonts(2, 109, 3) = 21 : Fonts(2, 109, 4) = 21 : Fonts(2, 109, 5) = 21 : Fonts(2, 109, 6) = 21 : Fonts(2, 109, 7) = 0
        ' Entry 110 holds 22,25,17,17,17 at positions 2-6. Entries 241 and 242 hold 22,25,17,17
        ' one position later, at positions 3-6, with 0 at position 2.
        Fonts(2, 110, 0) = 0 : Fonts(2, 110, 1) = 0 : Fonts(2, 110, 2) = 22 : Fonts(2, 110, 3) = 25 : Fonts(2, 110, 4) = 17 : Fonts(2, 110, 5) = 17 : Fonts(2, 110, 6) = 17 : Fonts(2, 110, 7) = 0
        ' Entry 111's positions 2-7 (14,17,17,17,14,0) recur in entries 211 through 214. Entries
        ' 243 through 246 hold 14,17,17,14 at positions 3-6 with 0 at position 2.
        Fonts(2, 111, 0) = 0 : Fonts(2, 111, 1) = 0 : Fonts(2, 111, 2) = 14 : Fonts(2, 111, 3) = 17 : Fonts(2, 111, 4) = 17 : Fonts(2, 111, 5) = 17 : Fonts(2, 111, 6) = 14 : Fonts(2, 111, 7) = 0
        Fonts(2, 112, 0) = 0 : Fonts(2, 112, 1) = 22 : Fonts(2, 112, 2) = 25 : Fonts(2, 112, 3) = 25 : Fonts(2, 112, 4) = 22 : Fonts(2, 112, 5) = 16 : Fonts(2, 112, 6) = 16 : Fonts(2, 112, 7) = 0
        Fonts(2, 113, 0) = 0 : Fonts(2, 113, 1) = 13 : Fonts(2, 113, 2) = 19 : Fonts(2, 113, 3) = 19 : Fonts(2, 113, 4) = 13 : Fonts(2, 113, 5) = 1 : Fonts(2, 113, 6) = 1 : Fonts(2, 113, 7) = 0
        ' Entry 114's positions 2-7 (22,25,16,16,16,0) are reused by entries 224 and 248, which
        ' differ from it and from each other only at positions 0-1.
        Fonts(2, 114, 0) = 0 : Fonts(2, 114, 1) = 0 : Fonts(2, 114, 2) = 22 : Fonts(2, 114, 3) = 25 : Fonts(2, 114, 4) = 16 : Fonts(2, 114, 5) = 16 : Fonts(2, 114, 6) = 16 : Fonts(2, 114, 7) = 0
        Fonts(2, 115, 0) = 0 : Fonts(2, 115, 1) = 0 : Fonts(2, 115, 2) = 15 : Fonts(2, 115, 3) = 16 : Fonts(2, 115, 4) = 14 : Fonts(2, 115, 5) = 1 : Fonts(2, 115, 6) = 30 : Fonts(2, 115, 7) = 0
        ' Entry 116 is matched by entry 254 in positions 0-6, and entry 254 adds 2 at position 7.
        ' Entry 157 differs from entry 116 only at positions 0-1 (9,10 instead of 8,8).
        Fonts(2, 116, 0) = 8 : Fonts(2, 116, 1) = 8 : Fonts(2, 116, 2) = 31 : Fonts(2, 116, 3) = 8 : Fonts(2, 116, 4) = 8 : Fonts(2, 116, 5) = 9 : Fonts(2, 116, 6) = 6 : Fonts(2, 116, 7) = 0
        ' Entry 117's positions 3-7 (18,18,18,13,0) are shared by entries 249 through 252. Entries
        ' 250 to 252 put 0 at position 2, while entry 249 puts 4 there.
        Fonts(2, 117, 0) = 0 : Fonts(2, 117, 1) = 0 : Fonts(2, 117, 2) = 18 : Fonts(2, 117, 3) = 18 : Fonts(2, 117, 4) = 18 : Fonts(2, 117, 5) = 18 : Fonts(2, 117, 6) = 13 : Fonts(2, 117, 7) = 0
        Fonts(2, 118, 0) = 0 : Fonts(2, 118, 1) = 0 : Fonts(2, 118, 2) = 17 : Fonts(2, 118, 3) = 17 : Fonts(2, 118, 4) = 17 : Fonts(2, 118, 5) = 10 : Fonts(2, 118, 6) = 4 : Fonts(2, 118, 7) = 0
        Fonts(2, 119, 0) = 0 : Fonts(2, 119, 1) = 0 : Fonts(2, 119, 2) = 17 : Fonts(2, 119, 3) = 17 : Fonts(2, 119, 4) = 21 : Fonts(2, 119, 5) = 21 : Fonts(2, 119, 6) = 10 : Fonts(2, 119, 7) = 0
        Fonts(2, 120, 0) = 0 : Fonts(2, 120, 1) = 0 : Fonts(2, 120, 2) = 17 : Fonts(2, 120, 3) = 10 : Fonts(2, 120, 4) = 4 : Fonts(2, 120, 5) = 10 : Fonts(2, 120, 6) = 17 : Fonts(2, 120, 7) = 0
        ' Entry 121's positions 2-7 (17,19,13,1,14,0) are repeated in entry 253, which changes
        ' only positions 0-1.
        Fonts(2, 121, 0) = 0 : Fonts(2, 121, 1) = 17 : Fonts(2, 121, 2) = 17 : Fonts(2, 121, 3) = 19 : Fonts(2, 121, 4) = 13 : Fonts(2, 121, 5) = 1 : Fonts(2, 121, 6) = 14 : Fonts(2, 121, 7) = 0
        Fonts(2, 122, 0) = 0 : Fonts(2, 122, 1) = 0 : Fonts(2, 122, 2) = 31 : Fonts(2, 122, 3) = 2 : Fonts(2, 122, 4) = 4 : Fonts(2, 122, 5) = 8 : Fonts(2, 122, 6) = 31 : Fonts(2, 122, 7) = 0
        ' Entries 123 and 125 share 4 at positions 1, 2, 4 and 5. At positions 0, 3 and 6 they
        ' exchange 2 and 8.
        Fonts(2, 123, 0) = 2 : Fonts(2, 123, 1) = 4 : Fonts(2, 123, 2) = 4 : Fonts(2, 123, 3) = 8 : Fonts(2, 123, 4) = 4 : Fonts(2, 123, 5) = 4 : Fonts(2, 123, 6) = 2 : Fonts(2, 123, 7) = 0
        Fonts(2, 124, 0) = 4 : Fonts(2, 124, 1) = 4 : Fonts(2, 124, 2) = 4 : Fonts(2, 124, 3) = 0 : Fonts(2, 124, 4) = 4 : Fonts(2, 124, 5) = 4 : Fonts(2, 124, 6) = 4 : Fonts(2, 124, 7) = 0
        Fonts(2, 125, 0) = 8 : Fonts(2, 125, 1) = 4 : Fonts(2, 125, 2) = 4 : Fonts(2, 125, 3) = 2 : Fonts(2, 125, 4) = 4 : Fonts(2, 125, 5) = 4 : Fonts(2, 125, 6) = 8 : Fonts(2, 125, 7) = 0
        Fonts(2, 126, 0) = 8 : Fonts(2, 126, 1) = 21 : Fonts(2, 126, 2) = 2 : Fonts(2, 126, 3) = 0 : Fonts(2, 126, 4) = 0 : Fonts(2, 126, 5) = 0 : Fonts(2, 126, 6) = 0 : Fonts(2, 126, 7) = 0
        ' Entry 127 is all zero and closes the 33 to 126 run.
        Fonts(2, 127, 0) = 0 : Fonts(2, 127, 1) = 0 : Fonts(2, 127, 2) = 0 : Fonts(2, 127, 3) = 0 : Fonts(2, 127, 4) = 0 : Fonts(2, 127, 5) = 0 : Fonts(2, 127, 6) = 0 : Fonts(2, 127, 7) = 0
        ' From entry 128 onward, values above 31 and a nonzero position 7 appear again. For
        ' example, entry 129 has 61, 37, 39 and 60, and ends with 60 at position 7.
        Fonts(2, 128, 0) = 6 : Fonts(2, 128, 1) = 9 : Fonts(2, 128, 2) = 28 : Fonts(2, 128, 3) = 8 : Fonts(2, 128, 4) = 28 : Fonts(2, 128, 5) = 9 : Fonts(2, 128, 6) = 6 : Fonts(2, 128, 7) = 0
        Fonts(2, 129, 0) = 31 : Fonts(2, 129, 1) = 17 : Fonts(2, 129, 2) = 61 : Fonts(2, 129, 3) = 37 : Fonts(2, 129, 4) = 37 : Fonts(2, 129, 5) = 37 : Fonts(2, 129, 6) = 39 : Fonts(2, 129, 7) = 60
        ' Entries 130, 132, 134, 145, 146, 147, 148, 150, 151, 166 and 183 hold only 0 or 4
        ' outside position 3. Positions 0-2 are equal to each other and positions 4-7 are equal to
        ' each other. Position 3 carries 7, 60 or 63, and in entry 166 it carries 4. Entry 130,
        ' for example, is 4,4,4 then 7 then 4,4,4,4.
        Fonts(2, 130, 0) = 4 : Fonts(2, 130, 1) = 4 : Fonts(2, 130, 2) = 4 : Fonts(2, 130, 3) = 7 : Fonts(2, 130, 4) = 4 : Fonts(2, 130, 5) = 4 : Fonts(2, 130, 6) = 4 : Fonts(2, 130, 7) = 4
        Fonts(2, 131, 0) = 2 : Fonts(2, 131, 1) = 5 : Fonts(2, 131, 2) = 4 : Fonts(2, 131, 3) = 14 : Fonts(2, 131, 4) = 4 : Fonts(2, 131, 5) = 20 : Fonts(2, 131, 6) = 8 : Fonts(2, 131, 7) = 0
        Fonts(2, 132, 0) = 4 : Fonts(2, 132, 1) = 4 : Fonts(2, 132, 2) = 4 : Fonts(2, 132, 3) = 60 : Fonts(2, 132, 4) = 4 : Fonts(2, 132, 5) = 4 : Fonts(2, 132, 6) = 4 : Fonts(2, 132, 7) = 4
        ' Entry 133 is zero except for 21 at position 6.
        Fonts(2, 133, 0) = 0 : Fonts(2, 133, 1) = 0 : Fonts(2, 133, 2) = 0 : Fonts(2, 133, 3) = 0 : Fonts(2, 133, 4) = 0 : Fonts(2, 133, 5) = 0 : Fonts(2, 133, 6) = 21 : Fonts(2, 133, 7) = 0
        Fonts(2, 134, 0) = 4 : Fonts(2, 134, 1) = 4 : Fonts(2, 134, 2) = 4 : Fonts(2, 134, 3) = 63 : Fonts(2, 134, 4) = 4 : Fonts(2, 134, 5) = 4 : Fonts(2, 134, 6) = 4 : Fonts(2, 134, 7) = 4
        Fonts(2, 135, 0) = 4 : Fonts(2, 135, 1) = 10 : Fonts(2, 135, 2) = 17 : Fonts(2, 135, 3) = 4 : Fonts(2, 135, 4) = 10 : Fonts(2, 135, 5) = 17 : Fonts(2, 135, 6) = 0 : Fonts(2, 135, 7) = 0
        ' Entry 136 has nonzero values only at positions 0-1 (4,10). Entries 161, 162, 168, 180,
        ' 189 and 255 also keep positions 2-7 at zero.
        Fonts(2, 136, 0) = 4 : Fonts(2, 136, 1) = 10 : Fonts(2, 136, 2) = 0 : Fonts(2, 136, 3) = 0 : Fonts(2, 136, 4) = 0 : Fonts(2, 136, 5) = 0 : Fonts(2, 136, 6) = 0 : Fonts(2, 136, 7) = 0
        ' Entry 137 has a nonzero value at every position, including 40 and 48, and ends with 10
        ' at position 7.
        Fonts(2, 137, 0) = 16 : Fonts(2, 137, 1) = 40 : Fonts(2, 137, 2) = 17 : Fonts(2, 137, 3) = 14 : Fonts(2, 137, 4) = 48 : Fonts(2, 137, 5) = 10 : Fonts(2, 137, 6) = 21 : Fonts(2, 137, 7) = 10
        ' Entries 138 and 140 share positions 1-7 and differ only at position 0 (10 versus 2).
        ' Entries 154 and 156 follow the same pattern with 14 at positions 2 and 6.
        Fonts(2, 138, 0) = 10 : Fonts(2, 138, 1) = 4 : Fonts(2, 138, 2) = 15 : Fonts(2, 138, 3) = 16 : Fonts(2, 138, 4) = 14 : Fonts(2, 138, 5) = 1 : Fonts(2, 138, 6) = 30 : Fonts(2, 138, 7) = 0
        Fonts(2, 139, 0) = 0 : Fonts(2, 139, 1) = 4 : Fonts(2, 139, 2) = 8 : Fonts(2, 139, 3) = 31 : Fonts(2, 139, 4) = 8 : Fonts(2, 139, 5) = 4 : Fonts(2, 139, 6) = 0 : Fonts(2, 139, 7) = 0
        Fonts(2, 140, 0) = 2 : Fonts(2, 140, 1) = 4 : Fonts(2, 140, 2) = 15 : Fonts(2, 140, 3) = 16 : Fonts(2, 140, 4) = 14 : Fonts(2, 140, 5) = 1 : Fonts(2, 140, 6) = 30 : Fonts(2, 140, 7) = 0
        Fonts(2, 141, 0) = 10 : Fonts(2, 141, 1) = 4 : Fonts(2, 141, 2) = 31 : Fonts(2, 141, 3) = 4 : Fonts(2, 141, 4) = 4 : Fonts(2, 141, 5) = 4 : Fonts(2, 141, 6) = 4 : Fonts(2, 141, 7) = 0
        ' Entry 142 is identical in all eight positions to entry 158, and entry 143 to entry 159.
        ' An edit to one of these entries leaves its twin unchanged.
        Fonts(2, 142, 0) = 10 : Fonts(2, 142, 1) = 4 : Fonts(2, 142, 2) = 31 : Fonts(2, 142, 3) = 2 : Fonts(2, 142, 4) = 4 : Fonts(2, 142, 5) = 8 : Fonts(2, 142, 6) = 31 : Fonts(2, 142, 7) = 0
        Fonts(2, 143, 0) = 2 : Fonts(2, 143, 1) = 4 : Fonts(2, 143, 2) = 31 : Fonts(2, 143, 3) = 2 : Fonts(2, 143, 4) = 4 : Fonts(2, 143, 5) = 8 : Fonts(2, 143, 6) = 31 : Fonts(2, 143, 7) = 0
        ' Entry 144 is all zero.
        Fonts(2, 144, 0) = 0 : Fonts(2, 144, 1) = 0 : Fonts(2, 144, 2) = 0 : Fonts(2, 144, 3) = 0 : Fonts(2, 144, 4) = 0 : Fonts(2, 144, 5) = 0 : Fonts(2, 144, 6) = 0 : Fonts(2, 144, 7) = 0
        Fonts(2, 145, 0) = 0 : Fonts(2, 145, 1) = 0 : Fonts(2, 145, 2) = 0 : Fonts(2, 145, 3) = 7 : Fonts(2, 145, 4) = 4 : Fonts(2, 145, 5) = 4 : Fonts(2, 145, 6) = 4 : Fonts(2, 145, 7) = 4
        Fonts(2, 146, 0) = 0 : Fonts(2, 146, 1) = 0 : Fonts(2, 146, 2) = 0 : Fonts(2, 146, 3) = 60 : Fonts(2, 146, 4) = 4 : Fonts(2, 146, 5) = 4 : Fonts(2, 146, 6) = 4 : Fonts(2, 146, 7) = 4
        Fonts(2, 147, 0) = 4 : Fonts(2, 147, 1) = 4 : Fonts(2, 147, 2) = 4 : Fonts(2, 147, 3) = 7 : Fonts(2, 147, 4) = 0 : Fonts(2, 147, 5) = 0 : Fonts(2, 147, 6) = 0 : Fonts(2, 147, 7) = 0
        Fonts(2, 148, 0) = 4 : Fonts(2, 148, 1) = 4 : Fonts(2, 148, 2) = 4 : Fonts(2, 148, 3) = 60 : Fonts(2, 148, 4) = 0 : Fonts(2, 148, 5) = 0 : Fonts(2, 148, 6) = 0 : Fonts(2, 148, 7) = 0
        ' Entry 149 holds 14 at positions 2-4 and zero elsewhere, which matches entry 8's layout
        ' with a smaller middle value.
        Fonts(2, 149, 0) = 0 : Fonts(2, 149, 1) = 0 : Fonts(2, 149, 2) = 14 : Fonts(2, 149, 3) = 14 : Fonts(2, 149, 4) = 14 : Fonts(2, 149, 5) = 0 : Fonts(2, 149, 6) = 0 : Fonts(2, 149, 7) = 0
        Fonts(2, 150, 0) = 0 : Fonts(2, 150, 1) = 0 : Fonts(2, 150, 2) = 0 : Fonts(2, 150, 3) = 63 : Fonts(2, 150, 4) = 4 : Fonts(2, 150, 5) = 4 : Fonts(2, 150, 6) = 4 : Fonts(2, 150, 7) = 4
        Fonts(2, 151, 0) = 0 : Fonts(2, 151, 1) = 0 : Fonts(2, 151, 2) = 0 : Fonts(2, 151, 3) = 63 : Fonts(2, 151, 4) = 0 : Fonts(2, 151, 5) = 0 : Fonts(2, 151, 6) = 0 : Fonts(2, 151, 7) = 0
        Fonts(2, 152, 0) = 2 : Fonts(2, 152, 1) = 21 : Fonts(2, 152, 2) = 21 : Fonts(2, 152, 3) = 14 : Fonts(2, 152, 4) = 4 : Fonts(2, 152, 5) = 4 : Fonts(2, 152, 6) = 4 : Fonts(2, 152, 7) = 0
        ' Entry 153 carries its nonzero values only in positions 0-3, starting with 61.
        Fonts(2, 153, 0) = 61 : Fonts(2, 153, 1) = 23 : Fonts(2, 153, 2) = 21 : Fonts(2, 153, 3) = 21 : Fonts(2, 153, 4) = 0 : Fonts(2, 153, 5) = 0 : Fonts(2, 153, 6) = 0 : Fonts(2, 153, 7) = 0
        Fonts(2, 154, 0) = 10 : Fonts(2, 154, 1) = 4 : Fonts(2, 154, 2) = 14 : Fonts(2, 154, 3) = 16 : Fonts(2, 154, 4) = 14 : Fonts(2, 154, 5) = 1 : Fonts(2, 154, 6) = 14 : Fonts(2, 154, 7) = 0
        ' Entry 155 holds 31 at position 3 with 4 at positions 1 and 5, like entry 139. The two
        ' entries differ at positions 2 and 4, where entry 139 has 8 and entry 155 has 2.
        Fonts(2, 155, 0) = 0 : Fonts(2, 155, 1) = 4 : Fonts(2, 155, 2) = 2 : Fonts(2, 155, 3) = 31 : Fonts(2, 155, 4) = 2 : Fonts(2, 155, 5) = 4 : Fonts(2, 155, 6) = 0 : Fonts(2, 155, 7) = 0
        Fonts(2, 156, 0) = 2 : Fonts(2, 156, 1) = 4 : Fonts(2, 156, 2) = 14 : Fonts(2, 156, 3) = 16 : Fonts(2, 156, 4) = 14 : Fonts(2, 156, 5) = 1 : Fonts(2, 156, 6) = 14 : Fonts(2, 156, 7) = 0
        Fonts(2, 157, 0) = 9 : Fonts(2, 157, 1) = 10 : Fonts(2, 157, 2) = 31 : Fonts(2, 157, 3) = 8 : Fonts(2, 157, 4) = 8 : Fonts(2, 157, 5) = 9 : Fonts(2, 157, 6) = 6 : Fonts(2, 157, 7) = 0
        Fonts(2, 158, 0) = 10 : Fonts(2, 158, 1) = 4 : Fonts(2, 158, 2) = 31 : Fonts(2, 158, 3) = 2 : Fonts(2, 158, 4) = 4 : Fonts(2, 158, 5) = 8 : Fonts(2, 158, 6) = 31 : Fonts(2, 158, 7) = 0
        Fonts(2, 159, 0) = 2 : Fonts(2, 159, 1) = 4 : Fonts(2, 159, 2) = 31 : Fonts(2, 159, 3) = 2 : Fonts(2, 159, 4) = 4 : Fonts(2, 159, 5) = 8 : Fonts(2, 159, 6) = 31 : Fonts(2, 159, 7) = 0
        Fonts(2, 160, 0) = 1 : Fonts(2, 160, 1) = 1 : Fonts(2, 160, 2) = 5 : Fonts(2, 160, 3) = 13 : Fonts(2, 160, 4) = 31 : Fonts(2, 160, 5) = 12 : Fonts(2, 160, 6) = 4 : Fonts(2, 160, 7) = 0
        ' Entries 161 and 162 are identical, 10 then 4 followed by six zeros.
        Fonts(2, 161, 0) = 10 : Fonts(2, 161, 1) = 4 : Fonts(2, 161, 2) = 0 : Fonts(2, 161, 3) = 0 : Fonts(2, 161, 4) = 0 : Fonts(2, 161, 5) = 0 : Fonts(2, 161, 6) = 0 : Fonts(2, 161, 7) = 0
        Fonts(2, 162, 0) = 10 : Fonts(2, 162, 1) = 4 : Fonts(2, 162, 2) = 0 : Fonts(2, 162, 3) = 0 : Fonts(2, 162, 4) = 0 : Fonts(2, 162, 5) = 0 : Fonts(2, 162, 6) = 0 : Fonts(2, 162, 7) = 0
        Fonts(2, 163, 0) = 8 : Fonts(2, 163, 1) = 8 : Fonts(2, 163, 2) = 12 : Fonts(2, 163, 3) = 24 : Fonts(2, 163, 4) = 8 : Fonts(2, 163, 5) = 8 : Fonts(2, 163, 6) = 15 : Fonts(2, 163, 7) = 0
        Fonts(2, 164, 0) = 0 : Fonts(2, 164, 1) = 17 : Fonts(2, 164, 2) = 10 : Fonts(2, 164, 3) = 4 : Fonts(2, 164, 4) = 17 : Fonts(2, 164, 5) = 10 : Fonts(2, 164, 6) = 4 : Fonts(2, 164, 7) = 0
        Fonts(2, 165, 0) = 14 : Fonts(2, 165, 1) = 17 : Fonts(2, 165, 2) = 17 : Fonts(2, 165, 3) = 17 : Fonts(2, 165, 4) = 31 : Fonts(2, 165, 5) = 17 : Fonts(2, 165, 6) = 18 : Fonts(2, 165, 7) = 3
        ' Entry 166 holds 4 at all eight positions.
        Fonts(2, 166, 0) = 4 : Fonts(2, 166, 1) = 4 : Fonts(2, 166, 2) = 4 : Fonts(2, 166, 3) = 4 : Fonts(2, 166, 4) = 4 : Fonts(2, 166, 5) = 4 : Fonts(2, 166, 6) = 4 : Fonts(2, 166, 7) = 4
        Fonts(2, 167, 0) = 14 : Fonts(2, 167, 1) = 8 : Fonts(2, 167, 2) = 4 : Fonts(2, 167, 3) = 10 : Fonts(2, 167, 4) = 4 : Fonts(2, 167, 5) = 2 : Fonts(2, 167, 6) = 14 : Fonts(2, 167, 7) = 0
        Fonts(2, 168, 0) = 10 : Fonts(2, 168, 1) = 0 : Fonts(2, 168, 2) = 0 : Fonts(2, 168, 3) = 0 : Fonts(2, 168, 4) = 0 : Fonts(2, 168, 5) = 0 : Fonts(2, 168, 6) = 0 : Fonts(2, 168, 7) = 0
        ' Entry 169 reads the same forwards and backwards across positions 0-7
        ' (30,33,37,41,41,37,33,30), and every value is above 29.
        Fonts(2, 169, 0) = 30 : Fonts(2, 169, 1) = 33 : Fonts(2, 169, 2) = 37 : Fonts(2, 169, 3) = 41 : Fonts(2, 169, 4) = 41 : Fonts(2, 169, 5) = 37 : Fonts(2, 169, 6) = 33 : Fonts(2, 169, 7) = 30
        Fonts(2, 170, 0) = 0 : Fonts(2, 170, 1) = 15 : Fonts(2, 170, 2) = 16 : Fonts(2, 170, 3) = 14 : Fonts(2, 170, 4) = 1 : Fonts(2, 170, 5) = 30 : Fonts(2, 170, 6) = 4 : Fonts(2, 170, 7) = 12
        ' Entries 171 and 187 keep positions 0, 6 and 7 at zero. At positions 1-5 they use 9, 18
        ' and 36, with 9 and 36 exchanged between them.
        Fonts(2, 171, 0) = 0 : Fonts(2, 171, 1) = 9 : Fonts(2, 171, 2) = 18 : Fonts(2, 171, 3) = 36 : Fonts(2, 171, 4) = 18 : Fonts(2, 171, 5) = 9 : Fonts(2, 171, 6) = 0 : Fonts(2, 171, 7) = 0
        Fonts(2, 172, 0) = 4 : Fonts(2, 172, 1) = 14 : Fonts(2, 172, 2) = 21 : Fonts(2, 172, 3) = 4 : Fonts(2, 172, 4) = 4 : Fonts(2, 172, 5) = 4 : Fonts(2, 172, 6) = 4 : Fonts(2, 172, 7) = 0
        Fonts(2, 173, 0) = 4 : Fonts(2, 173, 1) = 4 : Fonts(2, 173, 2) = 4 : Fonts(2, 173, 3) = 4 : Fonts(2, 173, 4) = 21 : Fonts(2, 173, 5) = 14 : Fonts(2, 173, 6) = 4 : Fonts(2, 173, 7) = 0
        Fonts(2, 174, 0) = 14 : Fonts(2, 174, 1) = 21 : Fonts(2, 174, 2) = 21 : Fonts(2, 174, 3) = 23 : Fonts(2, 174, 4) = 17 : Fonts(2, 174, 5) = 17 : Fonts(2, 174, 6) = 14 : Fonts(2, 174, 7) = 0
        ' Entry 175 is identical in all eight positions to entry 191.
        Fonts(2, 175, 0) = 4 : Fonts(2, 175, 1) = 0 : Fonts(2, 175, 2) = 31 : Fonts(2, 175, 3) = 2 : Fonts(2, 175, 4) = 4 : Fonts(2, 175, 5) = 8 : Fonts(2, 175, 6) = 31 : Fonts(2, 175, 7) = 0
        ' Entry 176 is nonzero only at positions 0-3 (12,18,18,12).
        Fonts(2, 176, 0) = 12 : Fonts(2, 176, 1) = 18 : Fonts(2, 176, 2) = 18 : Fonts(2, 176, 3) = 12 : Fonts(2, 176, 4) = 0 : Fonts(2, 176, 5) = 0 : Fonts(2, 176, 6) = 0 : Fonts(2, 176, 7) = 0
        Fonts(2, 177, 0) = 4 : Fonts(2, 177, 1) = 4 : Fonts(2, 177, 2) = 31 : Fonts(2, 177, 3) = 4 : Fonts(2, 177, 4) = 4 : Fonts(2, 177, 5) = 0 : Fonts(2, 177, 6) = 31 : Fonts(2, 177, 7) = 0
        Fonts(2, 178, 0) = 8 : Fonts(2, 178, 1) = 20 : Fonts(2, 178, 2) = 4 : Fonts(2, 178, 3) = 8 : Fonts(2, 178, 4) = 28 : Fonts(2, 178, 5) = 0 : Fonts(2, 178, 6) = 0 : Fonts(2, 178, 7) = 0
        Fonts(2, 179, 0) = 12 : Fonts(2, 179, 1) = 4 : Fonts(2, 179, 2) = 6 : Fonts(2, 179, 3) = 12 : Fonts(2, 179, 4) = 4 : Fonts(2, 179, 5) = 4 : Fonts(2, 179, 6) = 14 : Fonts(2, 179, 7) = 0
        Fonts(2, 180, 0) = 2 : Fonts(2, 180, 1) = 4 : Fonts(2, 180, 2) = 0 : Fonts(2, 180, 3) = 0 : Fonts(2, 180, 4) = 0 : Fonts(2, 180, 5) = 0 : Fonts(2, 180, 6) = 0 : Fonts(2, 180, 7) = 0
        Fonts(2, 181, 0) = 0 : Fonts(2, 181, 1) = 0 : Fonts(2, 181, 2) = 18 : Fonts(2, 181, 3) = 18 : Fonts(2, 181, 4) = 18 : Fonts(2, 181, 5) = 31 : Fonts(2, 181, 6) = 16 : Fonts(2, 181, 7) = 0
        Fonts(2, 182, 0) = 15 : Fonts(2, 182, 1) = 21 : Fonts(2, 182, 2) = 21 : Fonts(2, 182, 3) = 13 : Fonts(2, 182, 4) = 5 : Fonts(2, 182, 5) = 5 : Fonts(2, 182, 6) = 5 : Fonts(2, 182, 7) = 0
        ' Entry 183 is 4 at positions 0-2, 63 at position 3 and zero afterwards. It is the
        ' counterpart of entry 150, which puts its 4s after position 3.
        Fonts(2, 183, 0) = 4 : Fonts(2, 183, 1) = 4 : Fonts(2, 183, 2) = 4 : Fonts(2, 183, 3) = 63 : Fonts(2, 183, 4) = 0 : Fonts(2, 183, 5) = 0 : Fonts(2, 183, 6) = 0 : Fonts(2, 183, 7) = 0
        Fonts(2, 184, 0) = 0 : Fonts(2, 184, 1) = 0 : Fonts(2, 184, 2) = 4 : Fonts(2, 184, 3) = 4 : Fonts(2, 184, 4) = 2 : Fonts(2, 184, 5) = 10 : Fonts(2, 184, 6) = 4 : Fonts(2, 184, 7) = 0
        ' Entry 185 ends with 3 at position 7. Entries 165, 202 and 234 also carry 3 there.
        Fonts(2, 185, 0) = 0 : Fonts(2, 185, 1) = 0 : Fonts(2, 185, 2) = 14 : Fonts(2, 185, 3) = 1 : Fonts(2, 185, 4) = 15 : Fonts(2, 185, 5) = 17 : Fonts(2, 185, 6) = 14 : Fonts(2, 185, 7) = 3
        ' Entry 186 shares its values at positions 0, 2, 3, 4, 6 and 7 with entry 170, and both
        ' end with 4,12 at positions 6-7.
        Fonts(2, 186, 0) = 0 : Fonts(2, 186, 1) = 14 : Fonts(2, 186, 2) = 16 : Fonts(2, 186, 3) = 14 : Fonts(2, 186, 4) = 1 : Fonts(2, 186, 5) = 14 : Fonts(2, 186, 6) = 4 : Fonts(2, 186, 7) = 12
        Fonts(2, 187, 0) = 0 : Fonts(2, 187, 1) = 36 : Fonts(2, 187, 2) = 18 : Fonts(2, 187, 3) = 9 : Fonts(2, 187, 4) = 18 : Fonts(2, 187, 5) = 36 : Fonts(2, 187, 6) = 0 : Fonts(2, 187, 7) = 0
        Fonts(2, 188, 0) = 17 : Fonts(2, 188, 1) = 19 : Fonts(2, 188, 2) = 16 : Fonts(2, 188, 3) = 16 : Fonts(2, 188, 4) = 16 : Fonts(2, 188, 5) = 16 : Fonts(2, 188, 6) = 31 : Fonts(2, 188, 7) = 0
        Fonts(2, 189, 0) = 9 : Fonts(2, 189, 1) = 18 : Fonts(2, 189, 2) = 0 : Fonts(2, 189, 3) = 0 : Fonts(2, 189, 4) = 0 : Fonts(2, 189, 5) = 0 : Fonts(2, 189, 6) = 0 : Fonts(2, 189, 7) = 0
        Fonts(2, 190, 0) = 13 : Fonts(2, 190, 1) = 5 : Fonts(2, 190, 2) = 4 : Fonts(2, 190, 3) = 4 : Fonts(2, 190, 4) = 4 : Fonts(2, 190, 5) = 4 : Fonts(2, 190, 6) = 14 : Fonts(2, 190, 7) = 0
        Fonts(2, 191, 0) = 4 : Fonts(2, 191, 1) = 0 : Fonts(2, 191, 2) = 31 : Fonts(2, 191, 3) = 2 : Fonts(2, 191, 4) = 4 : Fonts(2, 191, 5) = 8 : Fonts(2, 191, 6) = 31 : Fonts(2, 191, 7) = 0
        ' Entries 192 and 216 share positions 1-7 (4,30,17,30,20,19,0) and differ only at position
        ' 0.
        Fonts(2, 192, 0) = 2 : Fonts(2, 192, 1) = 4 : Fonts(2, 192, 2) = 30 : Fonts(2, 192, 3) = 17 : Fonts(2, 192, 4) = 30 : Fonts(2, 192, 5) = 20 : Fonts(2, 192, 6) = 19 : Fonts(2, 192, 7) = 0
        ' Entries 193, 194 and 195 share positions 2-7 (0,14,17,31,17,0) and differ only in
        ' positions 0-1.
        Fonts(2, 193, 0) = 4 : Fonts(2, 193, 1) = 8 : Fonts(2, 193, 2) = 0 : Fonts(2, 193, 3) = 14 : Fonts(2, 193, 4) = 17 : Fonts(2, 193, 5) = 31 : Fonts(2, 193, 6) = 17 : Fonts(2, 193, 7) = 0
        Fonts(2, 194, 0) = 4 : Fonts(2, 194, 1) = 10 : Fonts(2, 194, 2) = 0 : Fonts(2, 194, 3) = 14 : Fonts(2, 194, 4) = 17 : Fonts(2, 194, 5) = 31 : Fonts(2, 194, 6) = 17 : Fonts(2, 194, 7) = 0
        Fonts(2, 195, 0) = 10 : Fonts(2, 195, 1) = 4 : Fonts(2, 195, 2) = 0 : Fonts(2, 195, 3) = 14 : Fonts(2, 195, 4) = 17 : Fonts(2, 195, 5) = 31 : Fonts(2, 195, 6) = 17 : Fonts(2, 195, 7) = 0
        Fonts(2, 196, 0) = 10 : Fonts(2, 196, 1) = 0 : Fonts(2, 196, 2) = 14 : Fonts(2, 196, 3) = 17 : Fonts(2, 196, 4) = 31 : Fonts(2, 196, 5) = 17 : Fonts(2, 196, 6) = 17 : Fonts(2, 196, 7) = 0
        Fonts(2, 197, 0) = 2 : Fonts(2, 197, 1) = 20 : Fonts(2, 197, 2) = 16 : Fonts(2, 197, 3) = 16 : Fonts(2, 197, 4) = 16 : Fonts(2, 197, 5) = 16 : Fonts(2, 197, 6) = 31 : Fonts(2, 197, 7) = 0
        Fonts(2, 198, 0) = 2 : Fonts(2, 198, 1) = 4 : Fonts(2, 198, 2) = 14 : Fonts(2, 198, 3) = 17 : Fonts(2, 198, 4) = 16 : Fonts(2, 198, 5) = 17 : Fonts(2, 198, 6) = 14 : Fonts(2, 198, 7) = 0
        ' Entries 199 and 231 share positions 4-7 (17,14,4,12). Entry 199 begins with 14 where
        ' entry 231 begins with 0.
        Fonts(2, 199, 0) = 14 : Fonts(2, 199, 1) = 17 : Fonts(2, 199, 2) = 16 : Fonts(2, 199, 3) = 16 : Fonts(2, 199, 4) = 17 : Fonts(2, 199, 5) = 14 : Fonts(2, 199, 6) = 4 : Fonts(2, 199, 7) = 12
        Fonts(2, 200, 0) = 10 : Fonts(2, 200, 1) = 4 : Fonts(2, 200, 2) = 14 : Fonts(2, 200, 3) = 17 : Fonts(2, 200, 4) = 16 : Fonts(2, 200, 5) = 17 : Fonts(2, 200, 6) = 14 : Fonts(2, 200, 7) = 0
        ' Entries 201, 203 and 204 share positions 2-7 (31,16,30,16,31,0). Entry 202 uses a
        ' different layout that ends with 3 at position 7.
        Fonts(2, 201, 0) = 2 : Fonts(2, 201, 1) = 4 : Fonts(2, 201, 2) = 31 : Fonts(2, 201, 3) = 16 : Fonts(2, 201, 4) = 30 : Fonts(2, 201, 5) = 16 : Fonts(2, 201, 6) = 31 : Fonts(2, 201, 7) = 0
        Fonts(2, 202, 0) = 31 : Fonts(2, 202, 1) = 16 : Fonts(2, 202, 2) = 16 : Fonts(2, 202, 3) = 30 : Fonts(2, 202, 4) = 16 : Fonts(2, 202, 5) = 16 : Fonts(2, 202, 6) = 30 : Fonts(2, 202, 7) = 3
        Fonts(2, 203, 0) = 10 : Fonts(2, 203, 1) = 0 : Fonts(2, 203, 2) = 31 : Fonts(2, 203, 3) = 16 : Fonts(2, 203, 4) = 30 : Fonts(2, 203, 5) = 16 : Fonts(2, 203, 6) = 31 : Fonts(2, 203, 7) = 0
        Fonts(2, 204, 0) = 10 : Fonts(2, 204, 1) = 4 : Fonts(2, 204, 2) = 31 : Fonts(2, 204, 3) = 16 : Fonts(2, 204, 4) = 30 : Fonts(2, 204, 5) = 16 : Fonts(2, 204, 6) = 31 : Fonts(2, 204, 7) = 0
        ' Entries 205 and 206 share positions 2-7 (31,4,4,4,31,0) and differ only at positions
        ' 0-1.
        Fonts(2, 205, 0) = 2 : Fonts(2, 205, 1) = 4 : Fonts(2, 205, 2) = 31 : Fonts(2, 205, 3) = 4 : Fonts(2, 205, 4) = 4 : Fonts(2, 205, 5) = 4 : Fonts(2, 205, 6) = 31 : Fonts(2, 205, 7) = 0
        Fonts(2, 206, 0) = 4 : Fonts(2, 206, 1) = 10 : Fonts(2, 206, 2) = 31 : Fonts(2, 206, 3) = 4 : Fonts(2, 206, 4) = 4 : Fonts(2, 206, 5) = 4 : Fonts(2, 206, 6) = 31 : Fonts(2, 206, 7) = 0
        Fonts(2, 207, 0) = 10 : Fonts(2, 207, 1) = 4 : Fonts(2, 207, 2) = 30 : Fonts(2, 207, 3) = 9 : Fonts(2, 207, 4) = 9 : Fonts(2, 207, 5) = 9 : Fonts(2, 207, 6) = 30 : Fonts(2, 207, 7) = 0
        Fonts(2, 208, 0) = 30 : Fonts(2, 208, 1) = 9 : Fonts(2, 208, 2) = 9 : Fonts(2, 208, 3) = 29 : Fonts(2, 208, 4) = 9 : Fonts(2, 208, 5) = 9 : Fonts(2, 208, 6) = 30 : Fonts(2, 208, 7) = 0
        ' Entries 209 and 210 share positions 2-7 (17,25,21,19,17,0) and differ only at position
        ' 0.
        Fonts(2, 209, 0) = 2 : Fonts(2, 209, 1) = 4 : Fonts(2, 209, 2) = 17 : Fonts(2, 209, 3) = 25 : Fonts(2, 209, 4) = 21 : Fonts(2, 209, 5) = 19 : Fonts(2, 209, 6) = 17 : Fonts(2, 209, 7) = 0
        Fonts(2, 210, 0) = 10 : Fonts(2, 210, 1) = 4 : Fonts(2, 210, 2) = 17 : Fonts(2, 210, 3) = 25 : Fonts(2, 210, 4) = 21 : Fonts(2, 210, 5) = 19 : Fonts(2, 210, 6) = 17 : Fonts(2, 210, 7) = 0
        Fonts(2, 211, 0) = 2 : Fonts(2, 211, 1) = 4 : Fonts(2, 211, 2) = 14 : Fonts(2, 211, 3) = 17 : Fonts(2, 211, 4) = 17 : Fonts(2, 211, 5) = 17 : Fonts(2, 211, 6) = 14 : Fonts(2, 211, 7) = 0
        Fonts(2, 212, 0) = 4 : Fonts(2, 212, 1) = 10 : Fonts(2, 212, 2) = 14 : Fonts(2, 212, 3) = 17 : Fonts(2, 212, 4) = 17 : Fonts(2, 212, 5) = 17 : Fonts(2, 212, 6) = 14 : Fonts(2, 212, 7) = 0
        ' Entries 213, 219 and 245 begin with the same pair 5,10 at positions 0-1.
        Fonts(2, 213, 0) = 5 : Fonts(2, 213, 1) = 10 : Fonts(2, 213, 2) = 14 : Fonts(2, 213, 3) = 17 : Fonts(2, 213, 4) = 17 : Fonts(2, 213, 5) = 17 : Fonts(2, 213, 6) = 14 : Fonts(2, 213, 7) = 0
        Fonts(2, 214, 0) = 10 : Fonts(2, 214, 1) = 0 : Fonts(2, 214, 2) = 14 : Fonts(2, 214, 3) = 17 : Fonts(2, 214, 4) = 17 : Fonts(2, 214, 5) = 17 : Fonts(2, 214, 6) = 14 : Fonts(2, 214, 7) = 0
        Fonts(2, 215, 0) = 0 : Fonts(2, 215, 1) = 17 : Fonts(2, 215, 2) = 10 : Fonts(2, 215, 3) = 4 : Fonts(2, 215, 4) = 10 : Fonts(2, 215, 5) = 17 : Fonts(2, 215, 6) = 0 : Fonts(2, 215, 7) = 0
        Fonts(2, 216, 0) = 10 : Fonts(2, 216, 1) = 4 : Fonts(2, 216, 2) = 30 : Fonts(2, 216, 3) = 17 : Fonts(2, 216, 4) = 30 : Fonts(2, 216, 5) = 20 : Fonts(2, 216, 6) = 19 : Fonts(2, 216, 7) = 0
        ' Entry 217 has 21 at position 2, so it does not share positions 2-7 with entries 218 to
        ' 220 and 85, which have 17 there.
        Fonts(2, 217, 0) = 4 : Fonts(2, 217, 1) = 10 : Fonts(2, 217, 2) = 21 : Fonts(2, 217, 3) = 17 : Fonts(2, 217, 4) = 17 : Fonts(2, 217, 5) = 17 : Fonts(2, 217, 6) = 14 : Fonts(2, 217, 7) = 0
        Fonts(2, 218, 0) = 2 : Fonts(2, 218, 1) = 4 : Fonts(2, 218, 2) = 17 : Fonts(2, 218, 3) = 17 : Fonts(2, 218, 4) = 17 : Fonts(2, 218, 5) = 17 : Fonts(2, 218, 6) = 14 : Fonts(2, 218, 7) = 0
        Fonts(2, 219, 0) = 5 : Fonts(2, 219, 1) = 10 : Fonts(2, 219, 2) = 17 : Fonts(2, 219, 3) = 17 : Fonts(2, 219, 4) = 17 : Fonts(2, 219, 5) = 17 : Fonts(2, 219, 6) = 14 : Fonts(2, 219, 7) = 0
        Fonts(2, 220, 0) = 10 : Fonts(2, 220, 1) = 0 : Fonts(2, 220, 2) = 17 : Fonts(2, 220, 3) = 17 : Fonts(2, 220, 4) = 17 : Fonts(2, 220, 5) = 17 : Fonts(2, 220, 6) = 14 : Fonts(2, 220, 7) = 0
        Fonts(2, 221, 0) = 2 : Fonts(2, 221, 1) = 4 : Fonts(2, 221, 2) = 17 : Fonts(2, 221, 3) = 17 : Fonts(2, 221, 4) = 10 : Fonts(2, 221, 5) = 4 : Fonts(2, 221, 6) = 4 : Fonts(2, 221, 7) = 0
        ' Entry 222 has a nonzero value at position 7 (4) and 31 at position 0.
        Fonts(2, 222, 0) = 31 : Fonts(2, 222, 1) = 4 : Fonts(2, 222, 2) = 4 : Fonts(2, 222, 3) = 4 : Fonts(2, 222, 4) = 4 : Fonts(2, 222, 5) = 4 : Fonts(2, 222, 6) = 2 : Fonts(2, 222, 7) = 4
        Fonts(2, 223, 0) = 12 : Fonts(2, 223, 1) = 18 : Fonts(2, 223, 2) = 18 : Fonts(2, 223, 3) = 22 : Fonts(2, 223, 4) = 17 : Fonts(2, 223, 5) = 17 : Fonts(2, 223, 6) = 22 : Fonts(2, 223, 7) = 0
        Fonts(2, 224, 0) = 2 : Fonts(2, 224, 1) = 4 : Fonts(2, 224, 2) = 22 : Fonts(2, 224, 3) = 25 : Fonts(2, 224, 4) = 16 : Fonts(2, 224, 5) = 16 : Fonts(2, 224, 6) = 16 : Fonts(2, 224, 7) = 0
        Fonts(2, 225, 0) = 2 : Fonts(2, 225, 1) = 4 : Fonts(2, 225, 2) = 14 : Fonts(2, 225, 3) = 1 : Fonts(2, 225, 4) = 15 : Fonts(2, 225, 5) = 17 : Fonts(2, 225, 6) = 15 : Fonts(2, 225, 7) = 0
        Fonts(2, 226, 0) = 4 : Fonts(2, 226, 1) = 10 : Fonts(2, 226, 2) = 14 : Fonts(2, 226, 3) = 1 : Fonts(2, 226, 4) = 15 : Fonts(2, 226, 5) = 17 : Fonts(2, 226, 6) = 15 : Fonts(2, 226, 7) = 0
        Fonts(2, 227, 0) = 10 : Fonts(2, 227, 1) = 4 : Fonts(2, 227, 2) = 14 : Fonts(2, 227, 3) = 1 : Fonts(2, 227, 4) = 15 : Fonts(2, 227, 5) = 17 : Fonts(2, 227, 6) = 15 : Fonts(2, 227, 7) = 0
        Fonts(2, 228, 0) = 10 : Fonts(2, 228, 1) = 0 : Fonts(2, 228, 2) = 14 : Fonts(2, 228, 3) = 1 : Fonts(2, 228, 4) = 15 : Fonts(2, 228, 5) = 17 : Fonts(2, 228, 6) = 15 : Fonts(2, 228, 7) = 0
        ' Entry 229 shares 4,4,4,14 at positions 3-6 with entries 237 and 238, but has 4 instead
        ' of 0 at position 2.
        Fonts(2, 229, 0) = 2 : Fonts(2, 229, 1) = 12 : Fonts(2, 229, 2) = 4 : Fonts(2, 229, 3) = 4 : Fonts(2, 229, 4) = 4 : Fonts(2, 229, 5) = 4 : Fonts(2, 229, 6) = 14 : Fonts(2, 229, 7) = 0
        Fonts(2, 230, 0) = 2 : Fonts(2, 230, 1) = 4 : Fonts(2, 230, 2) = 14 : Fonts(2, 230, 3) = 17 : Fonts(2, 230, 4) = 16 : Fonts(2, 230, 5) = 17 : Fonts(2, 230, 6) = 14 : Fonts(2, 230, 7) = 0
        Fonts(2, 231, 0) = 0 : Fonts(2, 231, 1) = 14 : Fonts(2, 231, 2) = 17 : Fonts(2, 231, 3) = 16 : Fonts(2, 231, 4) = 17 : Fonts(2, 231, 5) = 14 : Fonts(2, 231, 6) = 4 : Fonts(2, 231, 7) = 12
        Fonts(2, 232, 0) = 10 : Fonts(2, 232, 1) = 4 : Fonts(2, 232, 2) = 14 : Fonts(2, 232, 3) = 17 : Fonts(2, 232, 4) = 16 : Fonts(2, 232, 5) = 17 : Fonts(2, 232, 6) = 14 : Fonts(2, 232, 7) = 0
        Fonts(2, 233, 0) = 2 : Fonts(2, 233, 1) = 4 : Fonts(2, 233, 2) = 14 : Fonts(2, 233, 3) = 17 : Fonts(2, 233, 4) = 30 : Fonts(2, 233, 5) = 16 : Fonts(2, 233, 6) = 14 : Fonts(2, 233, 7) = 0
        Fonts(2, 234, 0) = 0 : Fonts(2, 234, 1) = 0 : Fonts(2, 234, 2) = 14 : Fonts(2, 234, 3) = 17 : Fonts(2, 234, 4) = 30 : Fonts(2, 234, 5) = 16 : Fonts(2, 234, 6) = 14 : Fonts(2, 234, 7) = 3
        Fonts(2, 235, 0) = 10 : Fonts(2, 235, 1) = 0 : Fonts(2, 235, 2) = 14 : Fonts(2, 235, 3) = 17 : Fonts(2, 235, 4) = 30 : Fonts(2, 235, 5) = 16 : Fonts(2, 235, 6) = 14 : Fonts(2, 235, 7) = 0
        Fonts(2, 236, 0) = 10 : Fonts(2, 236, 1) = 4 : Fonts(2, 236, 2) = 14 : Fonts(2, 236, 3) = 17 : Fonts(2, 236, 4) = 30 : Fonts(2, 236, 5) = 16 : Fonts(2, 236, 6) = 14 : Fonts(2, 236, 7) = 0
        ' Entries 237 and 238 share positions 2-7 (0,12,4,4,14,0) and differ only at positions
        ' 0-1.
        Fonts(2, 237, 0) = 2 : Fonts(2, 237, 1) = 4 : Fonts(2, 237, 2) = 0 : Fonts(2, 237, 3) = 12 : Fonts(2, 237, 4) = 4 : Fonts(2, 237, 5) = 4 : Fonts(2, 237, 6) = 14 : Fonts(2, 237, 7) = 0
        Fonts(2, 238, 0) = 4 : Fonts(2, 238, 1) = 10 : Fonts(2, 238, 2) = 0 : Fonts(2, 238, 3) = 12 : Fonts(2, 238, 4) = 4 : Fonts(2, 238, 5) = 4 : Fonts(2, 238, 6) = 14 : Fonts(2, 238, 7) = 0
        Fonts(2, 239, 0) = 5 : Fonts(2, 239, 1) = 5 : Fonts(2, 239, 2) = 4 : Fonts(2, 239, 3) = 12 : Fonts(2, 239, 4) = 20 : Fonts(2, 239, 5) = 20 : Fonts(2, 239, 6) = 12 : Fonts(2, 239, 7) = 0
        ' Entry 240 is the only entry in this stretch that starts 1,3,1. Its positions 3-7
        ' (15,17,17,15,0) do not match entry 97.
        Fonts(2, 240, 0) = 1 : Fonts(2, 240, 1) = 3 : Fonts(2, 240, 2) = 1 : Fonts(2, 240, 3) = 15 : Fonts(2, 240, 4) = 17 : Fonts(2, 240, 5) = 17 : Fonts(2, 240, 6) = 15 : Fonts(2, 240, 7) = 0
        Fonts(2, 241, 0) = 2 : Fonts(2, 241, 1) = 4 : Fonts(2, 241, 2) = 0 : Fonts(2, 241, 3) = 22 : Fonts(2, 241, 4) = 25 : Fonts(2, 241, 5) = 17 : Fonts(2, 241, 6) = 17 : Fonts(2, 241, 7) = 0
        Fonts(2, 242, 0) = 10 : Fonts(2, 242, 1) = 4 : Fonts(2, 242, 2) = 0 : Fonts(2, 242, 3) = 22 : Fonts(2, 242, 4) = 25 : Fonts(2, 242, 5) = 17 : Fonts(2, 242, 6) = 17 : Fonts(2, 242, 7) = 0
        Fonts(2, 243, 0) = 2 : Fonts(2, 243, 1) = 4 : Fonts(2, 243, 2) = 0 : Fonts(2, 243, 3) = 14 : Fonts(2, 243, 4) = 17 : Fonts(2, 243, 5) = 17 : Fonts(2, 243, 6) = 14 : Fonts(2, 243, 7) = 0
        Fonts(2, 244, 0) = 4 : Fonts(2, 244, 1) = 10 : Fonts(2, 244, 2) = 0 : Fonts(2, 244, 3) = 14 : Fonts(2, 244, 4) = 17 : Fonts(2, 244, 5) = 17 : Fonts(2, 244, 6) = 14 : Fonts(2, 244, 7) = 0
        Fonts(2, 245, 0) = 5 : Fonts(2, 245, 1) = 10 : Fonts(2, 245, 2) = 0 : Fonts(2, 245, 3) = 14 : Fonts(2, 245, 4) = 17 : Fonts(2, 245, 5) = 17 : Fonts(2, 245, 6) = 14 : Fonts(2, 245, 7) = 0
        Fonts(2, 246, 0) = 0 : Fonts(2, 246, 1) = 10 : Fonts(2, 246, 2) = 0 : Fonts(2, 246, 3) = 14 : Fonts(2, 246, 4) = 17 : Fonts(2, 246, 5) = 17 : Fonts(2, 246, 6) = 14 : Fonts(2, 246, 7) = 0
        ' Entry 247 is nonzero only at positions 1, 3 and 5 (4, 31, 4).
        Fonts(2, 247, 0) = 0 : Fonts(2, 247, 1) = 4 : Fonts(2, 247, 2) = 0 : Fonts(2, 247, 3) = 31 : Fonts(2, 247, 4) = 0 : Fonts(2, 247, 5) = 4 : Fonts(2, 247, 6) = 0 : Fonts(2, 247, 7) = 0
        Fonts(2, 248, 0) = 10 : Fonts(2, 248, 1) = 4 : Fonts(2, 248, 2) = 22 : Fonts(2, 248, 3) = 25 : Fonts(2, 248, 4) = 16 : Fonts(2, 248, 5) = 16 : Fonts(2, 248, 6) = 16 : Fonts(2, 248, 7) = 0
        Fonts(2, 249, 0) = 4 : Fonts(2, 249, 1) = 10 : Fonts(2, 249, 2) = 4 : Fonts(2, 249, 3) = 18 : Fonts(2, 249, 4) = 18 : Fonts(2, 249, 5) = 18 : Fonts(2, 249, 6) = 13 : Fonts(2, 249, 7) = 0
        Fonts(2, 250, 0) = 4 : Fonts(2, 250, 1) = 8 : Fonts(2, 250, 2) = 0 : Fonts(2, 250, 3) = 18 : Fonts(2, 250, 4) = 18 : Fonts(2, 250, 5) = 18 : Fonts(2, 250, 6) = 13 : Fonts(2, 250, 7) = 0
        ' Entry 251 begins 10,20 and then repeats entry 117's positions 3-7.
        Fonts(2, 251, 0) = 10 : Fonts(2, 251, 1) = 20 : Fonts(2, 251, 2) = 0 : Fonts(2, 251, 3) = 18 : Fonts(2, 251, 4) = 18 : Fonts(2, 251, 5) = 18 : Fonts(2, 251, 6) = 13 : Fonts(2, 251, 7) = 0
        Fonts(2, 252, 0) = 0 : Fonts(2, 252, 1) = 10 : Fonts(2, 252, 2) = 0 : Fonts(2, 252, 3) = 18 : Fonts(2, 252, 4) = 18 : Fonts(2, 252, 5) = 18 : Fonts(2, 252, 6) = 13 : Fonts(2, 252, 7) = 0
        Fonts(2, 253, 0) = 2 : Fonts(2, 253, 1) = 4 : Fonts(2, 253, 2) = 17 : Fonts(2, 253, 3) = 19 : Fonts(2, 253, 4) = 13 : Fonts(2, 253, 5) = 1 : Fonts(2, 253, 6) = 14 : Fonts(2, 253, 7) = 0
        ' Entry 254 is one of the few entries after 128 that end with a nonzero value at position
        ' 7, here 2.
        Fonts(2, 254, 0) = 8 : Fonts(2, 254, 1) = 8 : Fonts(2, 254, 2) = 31 : Fonts(2, 254, 3) = 8 : Fonts(2, 254, 4) = 8 : Fonts(2, 254, 5) = 9 : Fonts(2, 254, 6) = 6 : Fonts(2, 254, 7) = 2
        ' Entry 255 is the last assignment. It is nonzero only at position 0 (4), so after this
        ' line all 256 entries of slice 2 hold their fixed values.
        Fonts(2, 255, 0) = 4 : Fonts(2, 255, 1) = 0 : Fonts(2, 255, 2) = 0 : Fonts(2, 255, 3) = 0 : Fonts(2, 255, 4) = 0 : Fonts(2, 255, 5) = 0 : Fonts(2, 255, 6) = 0 : Fonts(2, 255, 7) = 0

    End Sub
End Module
