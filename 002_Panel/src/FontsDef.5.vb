' Fills slice 3 of the three-dimensional Fonts array with a fixed table. For every second index
' from 0 through 255 it stores eight small integers under third indices 0 through 7. DefineFont3
' takes no input and reads nothing. It makes 256 × 8 = 2048 assignments, so after it returns every
' cell Fonts(3, 0..255, 0..7) holds a value from this listing, whatever was there before. Cells
' whose first index is not 3 are never touched. No assignment reads another cell, so the lines
' could run in any order, and calling the routine twice gives the same result.
Option Strict Off
Option Explicit On
Partial Module FontsDef
#Region "Fonts Define"

	''' <summary>
	''' Private, so only code inside the FontsDef module, in any of its partial parts, can call it.
	''' Fonts must already refer to an array whose upper bounds reach at least 3, 255 and 7. If it
	''' is Nothing, the first assignment raises NullReferenceException. If a bound is smaller, an
	''' IndexOutOfRangeException stops the routine partway, leaving earlier rows written and later
	''' ones as they were. Option Strict Off allows implicit conversions, and every literal here
	''' lies between 0 and 63, so the values fit Byte, SByte or any wider integral element type
	''' without overflow.
	''' </summary>
	Private Sub DefineFont3()
        ' Each line sets the eight third-index slots of one second index, joining the statements
        ' with the colon separator, and ends with a trailing comment that repeats that index;
        ' keeping the comment equal to the index makes an edited row easy to find. Entry 0 is all
        ' zeros, and so are entries 32 and 127; these are the only three entries with no nonzero
        ' slot.
        Fonts(3, 0, 0) = 0 : Fonts(3, 0, 1) = 0 : Fonts(3, 0, 2) = 0 : Fonts(3, 0, 3) = 0 : Fonts(3, 0, 4) = 0 : Fonts(3, 0, 5) = 0 : Fonts(3, 0, 6) = 0 : Fonts(3, 0, 7) = 0 '0 
        ' Entries 1, 3, 4 and 8 all hold 62 in slots 2 through 4 and differ only in the outer
        ' slots. Entry 8 has zeros in slots 0-1 and 5-7, entry 3 adds 14 in slots 5-7, entry 4
        ' adds 14 in slots 0-1, and this entry has 14 on both sides, so changing the middle value
        ' in one of them breaks the match with the other three.
        Fonts(3, 1, 0) = 14 : Fonts(3, 1, 1) = 14 : Fonts(3, 1, 2) = 62 : Fonts(3, 1, 3) = 62 : Fonts(3, 1, 4) = 62 : Fonts(3, 1, 5) = 14 : Fonts(3, 1, 6) = 14 : Fonts(3, 1, 7) = 14 '1 
        ' Entry 2 repeats 14 in all eight slots; it is one of four uniform entries, the others
        ' being 13, 17 and 166.
        Fonts(3, 2, 0) = 14 : Fonts(3, 2, 1) = 14 : Fonts(3, 2, 2) = 14 : Fonts(3, 2, 3) = 14 : Fonts(3, 2, 4) = 14 : Fonts(3, 2, 5) = 14 : Fonts(3, 2, 6) = 14 : Fonts(3, 2, 7) = 14 '2 
        ' Zeros in slots 0-1 and 14 in slots 5-7; entry 4 on the next line has the same middle
        ' band with the outer sides exchanged.
        Fonts(3, 3, 0) = 0 : Fonts(3, 3, 1) = 0 : Fonts(3, 3, 2) = 62 : Fonts(3, 3, 3) = 62 : Fonts(3, 3, 4) = 62 : Fonts(3, 3, 5) = 14 : Fonts(3, 3, 6) = 14 : Fonts(3, 3, 7) = 14 '3 
        Fonts(3, 4, 0) = 14 : Fonts(3, 4, 1) = 14 : Fonts(3, 4, 2) = 62 : Fonts(3, 4, 3) = 62 : Fonts(3, 4, 4) = 62 : Fonts(3, 4, 5) = 0 : Fonts(3, 4, 6) = 0 : Fonts(3, 4, 7) = 0 '4 
        ' Entries 5, 7, 11 and 12 use 15 in slots 2-4 instead of 62, with the same outer layouts
        ' as entries 4, 3, 8 and 1 respectively. Entry 5 pairs 14 above with zeros below, entry 7
        ' the reverse, entry 11 has zeros on both sides and entry 12 has 14 on both sides.
        Fonts(3, 5, 0) = 14 : Fonts(3, 5, 1) = 14 : Fonts(3, 5, 2) = 15 : Fonts(3, 5, 3) = 15 : Fonts(3, 5, 4) = 15 : Fonts(3, 5, 5) = 0 : Fonts(3, 5, 6) = 0 : Fonts(3, 5, 7) = 0 '5 
        ' Entry 6 has the same zero-edged layout as entries 8 and 11, but with 63 in slots 2-4; 63
        ' is the largest value the table uses anywhere.
        Fonts(3, 6, 0) = 0 : Fonts(3, 6, 1) = 0 : Fonts(3, 6, 2) = 63 : Fonts(3, 6, 3) = 63 : Fonts(3, 6, 4) = 63 : Fonts(3, 6, 5) = 0 : Fonts(3, 6, 6) = 0 : Fonts(3, 6, 7) = 0 '6 
        ' Mirror of entry 5: zeros in slots 0-1, 15 in the middle and 14 below.
        Fonts(3, 7, 0) = 0 : Fonts(3, 7, 1) = 0 : Fonts(3, 7, 2) = 15 : Fonts(3, 7, 3) = 15 : Fonts(3, 7, 4) = 15 : Fonts(3, 7, 5) = 14 : Fonts(3, 7, 6) = 14 : Fonts(3, 7, 7) = 14 '7 
        ' The shared middle band of entries 1, 3 and 4, with zeros everywhere else.
        Fonts(3, 8, 0) = 0 : Fonts(3, 8, 1) = 0 : Fonts(3, 8, 2) = 62 : Fonts(3, 8, 3) = 62 : Fonts(3, 8, 4) = 62 : Fonts(3, 8, 5) = 0 : Fonts(3, 8, 6) = 0 : Fonts(3, 8, 7) = 0 '8 
        ' Entries 9 and 10 are each a part of the uniform entry 2: entry 9 zeroes slots 0-1 and
        ' entry 10 zeroes slots 5-7.
        Fonts(3, 9, 0) = 0 : Fonts(3, 9, 1) = 0 : Fonts(3, 9, 2) = 14 : Fonts(3, 9, 3) = 14 : Fonts(3, 9, 4) = 14 : Fonts(3, 9, 5) = 14 : Fonts(3, 9, 6) = 14 : Fonts(3, 9, 7) = 14 '9 
        ' Slots 0-4 keep the 14 of entry 2, and slots 5-7 are cleared.
        Fonts(3, 10, 0) = 14 : Fonts(3, 10, 1) = 14 : Fonts(3, 10, 2) = 14 : Fonts(3, 10, 3) = 14 : Fonts(3, 10, 4) = 14 : Fonts(3, 10, 5) = 0 : Fonts(3, 10, 6) = 0 : Fonts(3, 10, 7) = 0 '10 
        ' The shared middle band of entries 5, 7 and 12, with zeros elsewhere.
        Fonts(3, 11, 0) = 0 : Fonts(3, 11, 1) = 0 : Fonts(3, 11, 2) = 15 : Fonts(3, 11, 3) = 15 : Fonts(3, 11, 4) = 15 : Fonts(3, 11, 5) = 0 : Fonts(3, 11, 6) = 0 : Fonts(3, 11, 7) = 0 '11 
        ' Same outer 14s as entry 1, with 15 instead of 62 in slots 2-4.
        Fonts(3, 12, 0) = 14 : Fonts(3, 12, 1) = 14 : Fonts(3, 12, 2) = 15 : Fonts(3, 12, 3) = 15 : Fonts(3, 12, 4) = 15 : Fonts(3, 12, 5) = 14 : Fonts(3, 12, 6) = 14 : Fonts(3, 12, 7) = 14 '12 
        ' Entry 13 sets every slot to 63, the highest value in the table.
        Fonts(3, 13, 0) = 63 : Fonts(3, 13, 1) = 63 : Fonts(3, 13, 2) = 63 : Fonts(3, 13, 3) = 63 : Fonts(3, 13, 4) = 63 : Fonts(3, 13, 5) = 63 : Fonts(3, 13, 6) = 63 : Fonts(3, 13, 7) = 63 '13 
        ' Entries 14, 15 and 25 all hold 63, 0, 63 in slots 2-4. Entry 25 has zeros elsewhere,
        ' entry 14 adds 4 in slots 0-1, and entry 15 adds 4 in slots 5-7, so entries 14 and 15
        ' differ only in which outer side is filled.
        Fonts(3, 14, 0) = 4 : Fonts(3, 14, 1) = 4 : Fonts(3, 14, 2) = 63 : Fonts(3, 14, 3) = 0 : Fonts(3, 14, 4) = 63 : Fonts(3, 14, 5) = 0 : Fonts(3, 14, 6) = 0 : Fonts(3, 14, 7) = 0 '14 
        ' Mirror of entry 14: the 4s sit in slots 5-7 instead of 0-1.
        Fonts(3, 15, 0) = 0 : Fonts(3, 15, 1) = 0 : Fonts(3, 15, 2) = 63 : Fonts(3, 15, 3) = 0 : Fonts(3, 15, 4) = 63 : Fonts(3, 15, 5) = 4 : Fonts(3, 15, 6) = 4 : Fonts(3, 15, 7) = 4 '15 
        ' Entries 16, 18 and 19 share slot 3 = 2 and use 10 as the outer filler. Entry 16 holds
        ' 58, 2, 58 with 10 on both sides. Entry 18 zeroes the upper side and raises slot 2 to 62,
        ' and entry 19 does the same to the lower side and slot 4.
        Fonts(3, 16, 0) = 10 : Fonts(3, 16, 1) = 10 : Fonts(3, 16, 2) = 58 : Fonts(3, 16, 3) = 2 : Fonts(3, 16, 4) = 58 : Fonts(3, 16, 5) = 10 : Fonts(3, 16, 6) = 10 : Fonts(3, 16, 7) = 10 '16 
        ' Entry 17 holds 10 in all eight slots, the same filler value that entries 16 through 27
        ' put in their outer slots.
        Fonts(3, 17, 0) = 10 : Fonts(3, 17, 1) = 10 : Fonts(3, 17, 2) = 10 : Fonts(3, 17, 3) = 10 : Fonts(3, 17, 4) = 10 : Fonts(3, 17, 5) = 10 : Fonts(3, 17, 6) = 10 : Fonts(3, 17, 7) = 10 '17 
        ' Zeros above, 62 in slot 2, and the lower part of entry 16 from slot 3 on.
        Fonts(3, 18, 0) = 0 : Fonts(3, 18, 1) = 0 : Fonts(3, 18, 2) = 62 : Fonts(3, 18, 3) = 2 : Fonts(3, 18, 4) = 58 : Fonts(3, 18, 5) = 10 : Fonts(3, 18, 6) = 10 : Fonts(3, 18, 7) = 10 '18 
        ' Upper part of entry 16 through slot 3, 62 in slot 4, zeros below.
        Fonts(3, 19, 0) = 10 : Fonts(3, 19, 1) = 10 : Fonts(3, 19, 2) = 58 : Fonts(3, 19, 3) = 2 : Fonts(3, 19, 4) = 62 : Fonts(3, 19, 5) = 0 : Fonts(3, 19, 6) = 0 : Fonts(3, 19, 7) = 0 '19 
        ' Entries 20, 21 and 24 form a group around slot 3 = 8. Entry 24 holds 11, 8, 11 with 10
        ' on both sides. Entry 20 keeps the upper 10s, ends 15, then zeros, and entry 21 is its
        ' mirror, starting with zeros and 15.
        Fonts(3, 20, 0) = 10 : Fonts(3, 20, 1) = 10 : Fonts(3, 20, 2) = 11 : Fonts(3, 20, 3) = 8 : Fonts(3, 20, 4) = 15 : Fonts(3, 20, 5) = 0 : Fonts(3, 20, 6) = 0 : Fonts(3, 20, 7) = 0 '20 
        ' Mirror of entry 20: zeros in slots 0-1, 15 in slot 2, then 8, 11 and the 10 filler.
        Fonts(3, 21, 0) = 0 : Fonts(3, 21, 1) = 0 : Fonts(3, 21, 2) = 15 : Fonts(3, 21, 3) = 8 : Fonts(3, 21, 4) = 11 : Fonts(3, 21, 5) = 10 : Fonts(3, 21, 6) = 10 : Fonts(3, 21, 7) = 10 '21 
        ' Entries 22, 23 and 27 follow the same scheme with 59 or 63 in slots 2 and 4 and zero in
        ' slot 3. Entry 27 has 59 in both slots and 10 outside. Entry 22 keeps the upper 10s and
        ' has 63 in slot 4, while entry 23 keeps the lower 10s and has 63 in slot 2.
        Fonts(3, 22, 0) = 10 : Fonts(3, 22, 1) = 10 : Fonts(3, 22, 2) = 59 : Fonts(3, 22, 3) = 0 : Fonts(3, 22, 4) = 63 : Fonts(3, 22, 5) = 0 : Fonts(3, 22, 6) = 0 : Fonts(3, 22, 7) = 0 '22 
        ' Mirror of entry 22, with 63 in slot 2 and 59 in slot 4.
        Fonts(3, 23, 0) = 0 : Fonts(3, 23, 1) = 0 : Fonts(3, 23, 2) = 63 : Fonts(3, 23, 3) = 0 : Fonts(3, 23, 4) = 59 : Fonts(3, 23, 5) = 10 : Fonts(3, 23, 6) = 10 : Fonts(3, 23, 7) = 10 '23 
        ' Both halves of the group around slot 3 = 8: 11 on each side of it and 10 in every outer
        ' slot.
        Fonts(3, 24, 0) = 10 : Fonts(3, 24, 1) = 10 : Fonts(3, 24, 2) = 11 : Fonts(3, 24, 3) = 8 : Fonts(3, 24, 4) = 11 : Fonts(3, 24, 5) = 10 : Fonts(3, 24, 6) = 10 : Fonts(3, 24, 7) = 10 '24 
        ' Core shared by entries 14 and 15, with zeros in every outer slot.
        Fonts(3, 25, 0) = 0 : Fonts(3, 25, 1) = 0 : Fonts(3, 25, 2) = 63 : Fonts(3, 25, 3) = 0 : Fonts(3, 25, 4) = 63 : Fonts(3, 25, 5) = 0 : Fonts(3, 25, 6) = 0 : Fonts(3, 25, 7) = 0 '25 
        ' Entry 26 alternates 42 and 21 through all eight slots. The two values add up to 63 and
        ' have no set bit in common, so within six bits each slot holds exactly the bits its
        ' neighbours lack.
        Fonts(3, 26, 0) = 42 : Fonts(3, 26, 1) = 21 : Fonts(3, 26, 2) = 42 : Fonts(3, 26, 3) = 21 : Fonts(3, 26, 4) = 42 : Fonts(3, 26, 5) = 21 : Fonts(3, 26, 6) = 42 : Fonts(3, 26, 7) = 21 '26 
        ' Both sides of the 59 / 0 / 59 scheme, with the 10 filler above and below.
        Fonts(3, 27, 0) = 10 : Fonts(3, 27, 1) = 10 : Fonts(3, 27, 2) = 59 : Fonts(3, 27, 3) = 0 : Fonts(3, 27, 4) = 59 : Fonts(3, 27, 5) = 10 : Fonts(3, 27, 6) = 10 : Fonts(3, 27, 7) = 10 '27 
        ' Entries 28 through 31 have a nonzero value in every slot, including slot 7, which most
        ' entries from 32 on leave at zero.
        Fonts(3, 28, 0) = 4 : Fonts(3, 28, 1) = 10 : Fonts(3, 28, 2) = 17 : Fonts(3, 28, 3) = 17 : Fonts(3, 28, 4) = 17 : Fonts(3, 28, 5) = 21 : Fonts(3, 28, 6) = 27 : Fonts(3, 28, 7) = 17 '28 
        ' Shares slot 0 (4) and slots 6-7 (27, 17) with entry 28 above and differs in slots 1-5.
        Fonts(3, 29, 0) = 4 : Fonts(3, 29, 1) = 14 : Fonts(3, 29, 2) = 31 : Fonts(3, 29, 3) = 31 : Fonts(3, 29, 4) = 31 : Fonts(3, 29, 5) = 31 : Fonts(3, 29, 6) = 27 : Fonts(3, 29, 7) = 17 '29 
        ' Entry 30 holds values of 32 or more (44, 41, 37, 33) in slots 3 and 5-7, so code reading
        ' this slice cannot assume values stay below 32 for entries under 32.
        Fonts(3, 30, 0) = 4 : Fonts(3, 30, 1) = 4 : Fonts(3, 30, 2) = 4 : Fonts(3, 30, 3) = 44 : Fonts(3, 30, 4) = 18 : Fonts(3, 30, 5) = 41 : Fonts(3, 30, 6) = 37 : Fonts(3, 30, 7) = 33 '30 
        ' Entry 31 holds 45 in slot 1 and 4 in both slots 6 and 7.
        Fonts(3, 31, 0) = 18 : Fonts(3, 31, 1) = 45 : Fonts(3, 31, 2) = 33 : Fonts(3, 31, 3) = 33 : Fonts(3, 31, 4) = 18 : Fonts(3, 31, 5) = 12 : Fonts(3, 31, 6) = 4 : Fonts(3, 31, 7) = 4 '31 
        ' From entry 32 through entry 128, slot 7 is always zero and no slot exceeds 31. Entries
        ' above 128 break both limits in places, for example 129, 134 and 169.
        Fonts(3, 32, 0) = 0 : Fonts(3, 32, 1) = 0 : Fonts(3, 32, 2) = 0 : Fonts(3, 32, 3) = 0 : Fonts(3, 32, 4) = 0 : Fonts(3, 32, 5) = 0 : Fonts(3, 32, 6) = 0 : Fonts(3, 32, 7) = 0 '32 
        ' Entry 33 uses slots 0-3 and 6 only, each with the value 4.
        Fonts(3, 33, 0) = 4 : Fonts(3, 33, 1) = 4 : Fonts(3, 33, 2) = 4 : Fonts(3, 33, 3) = 4 : Fonts(3, 33, 4) = 0 : Fonts(3, 33, 5) = 0 : Fonts(3, 33, 6) = 4 : Fonts(3, 33, 7) = 0 '33 
        ' Entry 34 has 10 in slots 0-2 and zeros after.
        Fonts(3, 34, 0) = 10 : Fonts(3, 34, 1) = 10 : Fonts(3, 34, 2) = 10 : Fonts(3, 34, 3) = 0 : Fonts(3, 34, 4) = 0 : Fonts(3, 34, 5) = 0 : Fonts(3, 34, 6) = 0 : Fonts(3, 34, 7) = 0 '34 
        ' Entry 35 alternates 10 and 31 through slots 0-6 and ends with a zero slot 7.
        Fonts(3, 35, 0) = 10 : Fonts(3, 35, 1) = 10 : Fonts(3, 35, 2) = 31 : Fonts(3, 35, 3) = 10 : Fonts(3, 35, 4) = 31 : Fonts(3, 35, 5) = 10 : Fonts(3, 35, 6) = 10 : Fonts(3, 35, 7) = 0 '35 
        Fonts(3, 36, 0) = 4 : Fonts(3, 36, 1) = 15 : Fonts(3, 36, 2) = 20 : Fonts(3, 36, 3) = 14 : Fonts(3, 36, 4) = 5 : Fonts(3, 36, 5) = 30 : Fonts(3, 36, 6) = 4 : Fonts(3, 36, 7) = 0 '36 
        ' Entry 37 reaches its largest value, 25, in slot 1.
        Fonts(3, 37, 0) = 24 : Fonts(3, 37, 1) = 25 : Fonts(3, 37, 2) = 2 : Fonts(3, 37, 3) = 4 : Fonts(3, 37, 4) = 8 : Fonts(3, 37, 5) = 19 : Fonts(3, 37, 6) = 3 : Fonts(3, 37, 7) = 0 '37 
        ' Entry 38 ends 18, 13 in slots 5-6; entry 81 ends the same way.
        Fonts(3, 38, 0) = 12 : Fonts(3, 38, 1) = 18 : Fonts(3, 38, 2) = 20 : Fonts(3, 38, 3) = 8 : Fonts(3, 38, 4) = 21 : Fonts(3, 38, 5) = 18 : Fonts(3, 38, 6) = 13 : Fonts(3, 38, 7) = 0 '38 
        ' Entry 39 uses slots 0-2 only (12, 4, 8); entries 44 and 59 below repeat that triple in
        ' slots 4-6.
        Fonts(3, 39, 0) = 12 : Fonts(3, 39, 1) = 4 : Fonts(3, 39, 2) = 8 : Fonts(3, 39, 3) = 0 : Fonts(3, 39, 4) = 0 : Fonts(3, 39, 5) = 0 : Fonts(3, 39, 6) = 0 : Fonts(3, 39, 7) = 0 '39 
        ' Entries 40 and 41 hold the same values in opposite order: 2, 4, 8, 8, 8, 4, 2 here and
        ' 8, 4, 2, 2, 2, 4, 8 on the next line.
        Fonts(3, 40, 0) = 2 : Fonts(3, 40, 1) = 4 : Fonts(3, 40, 2) = 8 : Fonts(3, 40, 3) = 8 : Fonts(3, 40, 4) = 8 : Fonts(3, 40, 5) = 4 : Fonts(3, 40, 6) = 2 : Fonts(3, 40, 7) = 0 '40 
        Fonts(3, 41, 0) = 8 : Fonts(3, 41, 1) = 4 : Fonts(3, 41, 2) = 2 : Fonts(3, 41, 3) = 2 : Fonts(3, 41, 4) = 2 : Fonts(3, 41, 5) = 4 : Fonts(3, 41, 6) = 8 : Fonts(3, 41, 7) = 0 '41 
        ' Entry 42 is symmetric about slot 3 (4, 21 on both sides of 14).
        Fonts(3, 42, 0) = 0 : Fonts(3, 42, 1) = 4 : Fonts(3, 42, 2) = 21 : Fonts(3, 42, 3) = 14 : Fonts(3, 42, 4) = 21 : Fonts(3, 42, 5) = 4 : Fonts(3, 42, 6) = 0 : Fonts(3, 42, 7) = 0 '42 
        ' Entry 43 keeps 4 in slots 1-2 and 4-5 around 31 in slot 3; entry 177 repeats slots 1-5
        ' of this entry in its slots 0-4.
        Fonts(3, 43, 0) = 0 : Fonts(3, 43, 1) = 4 : Fonts(3, 43, 2) = 4 : Fonts(3, 43, 3) = 31 : Fonts(3, 43, 4) = 4 : Fonts(3, 43, 5) = 4 : Fonts(3, 43, 6) = 0 : Fonts(3, 43, 7) = 0 '43 
        ' Entry 44 is 12, 4, 8 in slots 4-6 and zero elsewhere, the same triple entry 39 places in
        ' slots 0-2.
        Fonts(3, 44, 0) = 0 : Fonts(3, 44, 1) = 0 : Fonts(3, 44, 2) = 0 : Fonts(3, 44, 3) = 0 : Fonts(3, 44, 4) = 12 : Fonts(3, 44, 5) = 4 : Fonts(3, 44, 6) = 8 : Fonts(3, 44, 7) = 0 '44 
        ' Entry 45 has a single nonzero slot, 31 in slot 3; entry 61 instead places 31 in slots 2
        ' and 4.
        Fonts(3, 45, 0) = 0 : Fonts(3, 45, 1) = 0 : Fonts(3, 45, 2) = 0 : Fonts(3, 45, 3) = 31 : Fonts(3, 45, 4) = 0 : Fonts(3, 45, 5) = 0 : Fonts(3, 45, 6) = 0 : Fonts(3, 45, 7) = 0 '45 
        ' Entry 46 has 12 in slots 5-6 only; entry 58 repeats that 12, 12 pair in slots 1-2 and
        ' 4-5.
        Fonts(3, 46, 0) = 0 : Fonts(3, 46, 1) = 0 : Fonts(3, 46, 2) = 0 : Fonts(3, 46, 3) = 0 : Fonts(3, 46, 4) = 0 : Fonts(3, 46, 5) = 12 : Fonts(3, 46, 6) = 12 : Fonts(3, 46, 7) = 0 '46 
        ' Entries 47 and 92 carry the same five values in opposite order across slots 1-5 (1, 2,
        ' 4, 8, 16 here, 16, 8, 4, 2, 1 there), with zeros elsewhere.
        Fonts(3, 47, 0) = 0 : Fonts(3, 47, 1) = 1 : Fonts(3, 47, 2) = 2 : Fonts(3, 47, 3) = 4 : Fonts(3, 47, 4) = 8 : Fonts(3, 47, 5) = 16 : Fonts(3, 47, 6) = 0 : Fonts(3, 47, 7) = 0 '47 
        ' Entry 48 shares slots 0-1 and 5-6 (14, 17 … 17, 14) with entry 79 and differs only in
        ' slots 2-4.
        Fonts(3, 48, 0) = 14 : Fonts(3, 48, 1) = 17 : Fonts(3, 48, 2) = 19 : Fonts(3, 48, 3) = 21 : Fonts(3, 48, 4) = 25 : Fonts(3, 48, 5) = 17 : Fonts(3, 48, 6) = 14 : Fonts(3, 48, 7) = 0 '48 
        ' Entry 49 shares slots 2-6 (4, 4, 4, 4, 14) with entries 73 and 108 and differs in slots
        ' 0-1.
        Fonts(3, 49, 0) = 4 : Fonts(3, 49, 1) = 12 : Fonts(3, 49, 2) = 4 : Fonts(3, 49, 3) = 4 : Fonts(3, 49, 4) = 4 : Fonts(3, 49, 5) = 4 : Fonts(3, 49, 6) = 14 : Fonts(3, 49, 7) = 0 '49 
        ' Entry 50 ends with 31 in slot 6; entry 63 shares its slots 0-4 (14, 17, 1, 2, 4).
        Fonts(3, 50, 0) = 14 : Fonts(3, 50, 1) = 17 : Fonts(3, 50, 2) = 1 : Fonts(3, 50, 3) = 2 : Fonts(3, 50, 4) = 4 : Fonts(3, 50, 5) = 8 : Fonts(3, 50, 6) = 31 : Fonts(3, 50, 7) = 0 '50 
        Fonts(3, 51, 0) = 31 : Fonts(3, 51, 1) = 2 : Fonts(3, 51, 2) = 4 : Fonts(3, 51, 3) = 2 : Fonts(3, 51, 4) = 1 : Fonts(3, 51, 5) = 17 : Fonts(3, 51, 6) = 14 : Fonts(3, 51, 7) = 0 '51 
        Fonts(3, 52, 0) = 2 : Fonts(3, 52, 1) = 6 : Fonts(3, 52, 2) = 10 : Fonts(3, 52, 3) = 18 : Fonts(3, 52, 4) = 31 : Fonts(3, 52, 5) = 2 : Fonts(3, 52, 6) = 2 : Fonts(3, 52, 7) = 0 '52 
        ' Entry 53 ends 1, 1, 17, 14 in slots 3-6, the same run entry 188 uses.
        Fonts(3, 53, 0) = 31 : Fonts(3, 53, 1) = 16 : Fonts(3, 53, 2) = 30 : Fonts(3, 53, 3) = 1 : Fonts(3, 53, 4) = 1 : Fonts(3, 53, 5) = 17 : Fonts(3, 53, 6) = 14 : Fonts(3, 53, 7) = 0 '53 
        ' Entry 54 ends 16, 30, 17, 17, 14 in slots 2-6, identical to slots 2-6 of entry 225.
        Fonts(3, 54, 0) = 6 : Fonts(3, 54, 1) = 8 : Fonts(3, 54, 2) = 16 : Fonts(3, 54, 3) = 30 : Fonts(3, 54, 4) = 17 : Fonts(3, 54, 5) = 17 : Fonts(3, 54, 6) = 14 : Fonts(3, 54, 7) = 0 '54 
        Fonts(3, 55, 0) = 31 : Fonts(3, 55, 1) = 1 : Fonts(3, 55, 2) = 2 : Fonts(3, 55, 3) = 4 : Fonts(3, 55, 4) = 4 : Fonts(3, 55, 5) = 4 : Fonts(3, 55, 6) = 4 : Fonts(3, 55, 7) = 0 '55 
        ' Entry 56 is symmetric: slots 0-2 are 14, 17, 17, slot 3 is 14, and slots 4-6 are 17, 17,
        ' 14.
        Fonts(3, 56, 0) = 14 : Fonts(3, 56, 1) = 17 : Fonts(3, 56, 2) = 17 : Fonts(3, 56, 3) = 14 : Fonts(3, 56, 4) = 17 : Fonts(3, 56, 5) = 17 : Fonts(3, 56, 6) = 14 : Fonts(3, 56, 7) = 0 '56 
        ' Entry 57 shares slots 0-2 with entry 56 and differs from slot 3 on.
        Fonts(3, 57, 0) = 14 : Fonts(3, 57, 1) = 17 : Fonts(3, 57, 2) = 17 : Fonts(3, 57, 3) = 15 : Fonts(3, 57, 4) = 1 : Fonts(3, 57, 5) = 2 : Fonts(3, 57, 6) = 12 : Fonts(3, 57, 7) = 0 '57 
        ' Entry 58 leaves slots 0, 3 and 6-7 at zero.
        Fonts(3, 58, 0) = 0 : Fonts(3, 58, 1) = 12 : Fonts(3, 58, 2) = 12 : Fonts(3, 58, 3) = 0 : Fonts(3, 58, 4) = 12 : Fonts(3, 58, 5) = 12 : Fonts(3, 58, 6) = 0 : Fonts(3, 58, 7) = 0 '58 
        ' Entry 59 matches entry 58 in slots 0-4 and swaps the last 12 for 4, 8.
        Fonts(3, 59, 0) = 0 : Fonts(3, 59, 1) = 12 : Fonts(3, 59, 2) = 12 : Fonts(3, 59, 3) = 0 : Fonts(3, 59, 4) = 12 : Fonts(3, 59, 5) = 4 : Fonts(3, 59, 6) = 8 : Fonts(3, 59, 7) = 0 '59 
        ' Entries 60 and 62 order the same kind of values oppositely: this entry climbs 2, 4, 8 to
        ' 16 in slot 3 and falls back, while entry 62 falls 8, 4, 2 to 1 in slot 3 and climbs
        ' back.
        Fonts(3, 60, 0) = 2 : Fonts(3, 60, 1) = 4 : Fonts(3, 60, 2) = 8 : Fonts(3, 60, 3) = 16 : Fonts(3, 60, 4) = 8 : Fonts(3, 60, 5) = 4 : Fonts(3, 60, 6) = 2 : Fonts(3, 60, 7) = 0 '60 
        Fonts(3, 61, 0) = 0 : Fonts(3, 61, 1) = 0 : Fonts(3, 61, 2) = 31 : Fonts(3, 61, 3) = 0 : Fonts(3, 61, 4) = 31 : Fonts(3, 61, 5) = 0 : Fonts(3, 61, 6) = 0 : Fonts(3, 61, 7) = 0 '61 
        Fonts(3, 62, 0) = 8 : Fonts(3, 62, 1) = 4 : Fonts(3, 62, 2) = 2 : Fonts(3, 62, 3) = 1 : Fonts(3, 62, 4) = 2 : Fonts(3, 62, 5) = 4 : Fonts(3, 62, 6) = 8 : Fonts(3, 62, 7) = 0 '62 
        ' Entry 63 matches entry 50 in slots 0-4, then has 0 and 4 in slots 5-6.
        Fonts(3, 63, 0) = 14 : Fonts(3, 63, 1) = 17 : Fonts(3, 63, 2) = 1 : Fonts(3, 63, 3) = 2 : Fonts(3, 63, 4) = 4 : Fonts(3, 63, 5) = 0 : Fonts(3, 63, 6) = 4 : Fonts(3, 63, 7) = 0 '63 
        ' Entry 64 has 21 twice, in slots 4-5.
        Fonts(3, 64, 0) = 14 : Fonts(3, 64, 1) = 17 : Fonts(3, 64, 2) = 1 : Fonts(3, 64, 3) = 13 : Fonts(3, 64, 4) = 21 : Fonts(3, 64, 5) = 21 : Fonts(3, 64, 6) = 14 : Fonts(3, 64, 7) = 0 '64 
        ' Entry 65 is duplicated exactly at entry 192. Several entries from 65 to 90 have
        ' identical twins between 192 and 223, as noted where each pair starts, and editing one
        ' copy leaves the other unchanged.
        Fonts(3, 65, 0) = 14 : Fonts(3, 65, 1) = 17 : Fonts(3, 65, 2) = 17 : Fonts(3, 65, 3) = 17 : Fonts(3, 65, 4) = 31 : Fonts(3, 65, 5) = 17 : Fonts(3, 65, 6) = 17 : Fonts(3, 65, 7) = 0 '65 
        ' Entries 66 and 68 differ only in slot 3 (14 versus 9); entry 194 uses 17 where these use
        ' 9.
        Fonts(3, 66, 0) = 30 : Fonts(3, 66, 1) = 9 : Fonts(3, 66, 2) = 9 : Fonts(3, 66, 3) = 14 : Fonts(3, 66, 4) = 9 : Fonts(3, 66, 5) = 9 : Fonts(3, 66, 6) = 30 : Fonts(3, 66, 7) = 0 '66 
        ' Entry 67 reappears unchanged as entry 209.
        Fonts(3, 67, 0) = 14 : Fonts(3, 67, 1) = 17 : Fonts(3, 67, 2) = 16 : Fonts(3, 67, 3) = 16 : Fonts(3, 67, 4) = 16 : Fonts(3, 67, 5) = 17 : Fonts(3, 67, 6) = 14 : Fonts(3, 67, 7) = 0 '67 
        Fonts(3, 68, 0) = 30 : Fonts(3, 68, 1) = 9 : Fonts(3, 68, 2) = 9 : Fonts(3, 68, 3) = 9 : Fonts(3, 68, 4) = 9 : Fonts(3, 68, 5) = 9 : Fonts(3, 68, 6) = 30 : Fonts(3, 68, 7) = 0 '68 
        ' Entry 69 reappears unchanged as entry 197; entry 70 differs from it only in slot 6 (16
        ' instead of 31).
        Fonts(3, 69, 0) = 31 : Fonts(3, 69, 1) = 16 : Fonts(3, 69, 2) = 16 : Fonts(3, 69, 3) = 30 : Fonts(3, 69, 4) = 16 : Fonts(3, 69, 5) = 16 : Fonts(3, 69, 6) = 31 : Fonts(3, 69, 7) = 0 '69 
        Fonts(3, 70, 0) = 31 : Fonts(3, 70, 1) = 16 : Fonts(3, 70, 2) = 16 : Fonts(3, 70, 3) = 30 : Fonts(3, 70, 4) = 16 : Fonts(3, 70, 5) = 16 : Fonts(3, 70, 6) = 16 : Fonts(3, 70, 7) = 0 '70 
        ' Entry 71 ends 15 in slot 6, where entry 67 has 14.
        Fonts(3, 71, 0) = 14 : Fonts(3, 71, 1) = 17 : Fonts(3, 71, 2) = 16 : Fonts(3, 71, 3) = 19 : Fonts(3, 71, 4) = 17 : Fonts(3, 71, 5) = 17 : Fonts(3, 71, 6) = 15 : Fonts(3, 71, 7) = 0 '71 
        ' Entry 72 reappears unchanged as entry 205.
        Fonts(3, 72, 0) = 17 : Fonts(3, 72, 1) = 17 : Fonts(3, 72, 2) = 17 : Fonts(3, 72, 3) = 31 : Fonts(3, 72, 4) = 17 : Fonts(3, 72, 5) = 17 : Fonts(3, 72, 6) = 17 : Fonts(3, 72, 7) = 0 '72 
        ' Entries 73 and 108 differ only in slot 0 (14 versus 12).
        Fonts(3, 73, 0) = 14 : Fonts(3, 73, 1) = 4 : Fonts(3, 73, 2) = 4 : Fonts(3, 73, 3) = 4 : Fonts(3, 73, 4) = 4 : Fonts(3, 73, 5) = 4 : Fonts(3, 73, 6) = 14 : Fonts(3, 73, 7) = 0 '73 
        ' Entry 74 matches entry 106 in slots 5-6 (18, 12).
        Fonts(3, 74, 0) = 7 : Fonts(3, 74, 1) = 2 : Fonts(3, 74, 2) = 2 : Fonts(3, 74, 3) = 2 : Fonts(3, 74, 4) = 2 : Fonts(3, 74, 5) = 18 : Fonts(3, 74, 6) = 12 : Fonts(3, 74, 7) = 0 '74 
        ' Entry 75 reappears unchanged as entry 202.
        Fonts(3, 75, 0) = 17 : Fonts(3, 75, 1) = 18 : Fonts(3, 75, 2) = 20 : Fonts(3, 75, 3) = 24 : Fonts(3, 75, 4) = 20 : Fonts(3, 75, 5) = 18 : Fonts(3, 75, 6) = 17 : Fonts(3, 75, 7) = 0 '75 
        ' Entry 76 holds 16 in slots 0-5 and 31 in slot 6.
        Fonts(3, 76, 0) = 16 : Fonts(3, 76, 1) = 16 : Fonts(3, 76, 2) = 16 : Fonts(3, 76, 3) = 16 : Fonts(3, 76, 4) = 16 : Fonts(3, 76, 5) = 16 : Fonts(3, 76, 6) = 31 : Fonts(3, 76, 7) = 0 '76 
        ' Entry 77 reappears unchanged as entry 204.
        Fonts(3, 77, 0) = 17 : Fonts(3, 77, 1) = 27 : Fonts(3, 77, 2) = 21 : Fonts(3, 77, 3) = 21 : Fonts(3, 77, 4) = 17 : Fonts(3, 77, 5) = 17 : Fonts(3, 77, 6) = 17 : Fonts(3, 77, 7) = 0 '77 
        ' Entry 78 keeps 17 in slots 0 and 6 and places 25, 25, 21, 19, 19 between them.
        Fonts(3, 78, 0) = 17 : Fonts(3, 78, 1) = 25 : Fonts(3, 78, 2) = 25 : Fonts(3, 78, 3) = 21 : Fonts(3, 78, 4) = 19 : Fonts(3, 78, 5) = 19 : Fonts(3, 78, 6) = 17 : Fonts(3, 78, 7) = 0 '78 
        ' Entry 79 reappears unchanged as entry 206.
        Fonts(3, 79, 0) = 14 : Fonts(3, 79, 1) = 17 : Fonts(3, 79, 2) = 17 : Fonts(3, 79, 3) = 17 : Fonts(3, 79, 4) = 17 : Fonts(3, 79, 5) = 17 : Fonts(3, 79, 6) = 14 : Fonts(3, 79, 7) = 0 '79 
        ' Entry 80 reappears unchanged as entry 208.
        Fonts(3, 80, 0) = 30 : Fonts(3, 80, 1) = 17 : Fonts(3, 80, 2) = 17 : Fonts(3, 80, 3) = 30 : Fonts(3, 80, 4) = 16 : Fonts(3, 80, 5) = 16 : Fonts(3, 80, 6) = 16 : Fonts(3, 80, 7) = 0 '80 
        ' Entry 81 shares slots 0-3 with entry 79 and ends 21, 18, 13.
        Fonts(3, 81, 0) = 14 : Fonts(3, 81, 1) = 17 : Fonts(3, 81, 2) = 17 : Fonts(3, 81, 3) = 17 : Fonts(3, 81, 4) = 21 : Fonts(3, 81, 5) = 18 : Fonts(3, 81, 6) = 13 : Fonts(3, 81, 7) = 0 '81 
        ' Entry 82 shares slots 0-3 with entry 80 and differs from slot 4 on.
        Fonts(3, 82, 0) = 30 : Fonts(3, 82, 1) = 17 : Fonts(3, 82, 2) = 17 : Fonts(3, 82, 3) = 30 : Fonts(3, 82, 4) = 20 : Fonts(3, 82, 5) = 18 : Fonts(3, 82, 6) = 17 : Fonts(3, 82, 7) = 0 '82 
        ' Entry 83 reappears unchanged as entry 189.
        Fonts(3, 83, 0) = 14 : Fonts(3, 83, 1) = 17 : Fonts(3, 83, 2) = 16 : Fonts(3, 83, 3) = 14 : Fonts(3, 83, 4) = 1 : Fonts(3, 83, 5) = 17 : Fonts(3, 83, 6) = 14 : Fonts(3, 83, 7) = 0 '83 
        ' Entry 84 reappears unchanged as entry 210; entry 242 holds its slots 0-4 (31, 4, 4, 4,
        ' 4) two slots lower, in slots 2-6.
        Fonts(3, 84, 0) = 31 : Fonts(3, 84, 1) = 4 : Fonts(3, 84, 2) = 4 : Fonts(3, 84, 3) = 4 : Fonts(3, 84, 4) = 4 : Fonts(3, 84, 5) = 4 : Fonts(3, 84, 6) = 4 : Fonts(3, 84, 7) = 0 '84 
        ' Entry 85 keeps 17 in slots 0-5 and ends with 14.
        Fonts(3, 85, 0) = 17 : Fonts(3, 85, 1) = 17 : Fonts(3, 85, 2) = 17 : Fonts(3, 85, 3) = 17 : Fonts(3, 85, 4) = 17 : Fonts(3, 85, 5) = 17 : Fonts(3, 85, 6) = 14 : Fonts(3, 85, 7) = 0 '85 
        ' Entry 86 keeps 17 in slots 0-4 and ends 10, 4.
        Fonts(3, 86, 0) = 17 : Fonts(3, 86, 1) = 17 : Fonts(3, 86, 2) = 17 : Fonts(3, 86, 3) = 17 : Fonts(3, 86, 4) = 17 : Fonts(3, 86, 5) = 10 : Fonts(3, 86, 6) = 4 : Fonts(3, 86, 7) = 0 '86 
        ' Entry 87 has 21 in slots 3-4 and 27 in slot 5.
        Fonts(3, 87, 0) = 17 : Fonts(3, 87, 1) = 17 : Fonts(3, 87, 2) = 17 : Fonts(3, 87, 3) = 21 : Fonts(3, 87, 4) = 21 : Fonts(3, 87, 5) = 27 : Fonts(3, 87, 6) = 17 : Fonts(3, 87, 7) = 0 '87 
        ' Entry 88 reappears unchanged as entry 213; its slots 1-5 (17, 10, 4, 10, 17) appear in
        ' slots 2-6 of entries 120 and 245.
        Fonts(3, 88, 0) = 17 : Fonts(3, 88, 1) = 17 : Fonts(3, 88, 2) = 10 : Fonts(3, 88, 3) = 4 : Fonts(3, 88, 4) = 10 : Fonts(3, 88, 5) = 17 : Fonts(3, 88, 6) = 17 : Fonts(3, 88, 7) = 0 '88 
        ' Entry 89 keeps 4 in slots 4-6 under 17, 17, 17, 10.
        Fonts(3, 89, 0) = 17 : Fonts(3, 89, 1) = 17 : Fonts(3, 89, 2) = 17 : Fonts(3, 89, 3) = 10 : Fonts(3, 89, 4) = 4 : Fonts(3, 89, 5) = 4 : Fonts(3, 89, 6) = 4 : Fonts(3, 89, 7) = 0 '89 
        ' Entry 90 shares slots 1-5 (1, 2, 4, 8, 16) with entry 47 and puts 31 in slots 0 and 6.
        Fonts(3, 90, 0) = 31 : Fonts(3, 90, 1) = 1 : Fonts(3, 90, 2) = 2 : Fonts(3, 90, 3) = 4 : Fonts(3, 90, 4) = 8 : Fonts(3, 90, 5) = 16 : Fonts(3, 90, 6) = 31 : Fonts(3, 90, 7) = 0 '90 
        ' Entries 91 and 93 both hold 14 in slots 0 and 6, and fill slots 1-5 with 8 and 2
        ' respectively.
        Fonts(3, 91, 0) = 14 : Fonts(3, 91, 1) = 8 : Fonts(3, 91, 2) = 8 : Fonts(3, 91, 3) = 8 : Fonts(3, 91, 4) = 8 : Fonts(3, 91, 5) = 8 : Fonts(3, 91, 6) = 14 : Fonts(3, 91, 7) = 0 '91 
        Fonts(3, 92, 0) = 0 : Fonts(3, 92, 1) = 16 : Fonts(3, 92, 2) = 8 : Fonts(3, 92, 3) = 4 : Fonts(3, 92, 4) = 2 : Fonts(3, 92, 5) = 1 : Fonts(3, 92, 6) = 0 : Fonts(3, 92, 7) = 0 '92 
        Fonts(3, 93, 0) = 14 : Fonts(3, 93, 1) = 2 : Fonts(3, 93, 2) = 2 : Fonts(3, 93, 3) = 2 : Fonts(3, 93, 4) = 2 : Fonts(3, 93, 5) = 2 : Fonts(3, 93, 6) = 14 : Fonts(3, 93, 7) = 0 '93 
        ' Entry 94 uses only slots 0-2 (4, 10, 17); entry 135 repeats that triple in slots 0-2 and
        ' again in slots 3-5.
        Fonts(3, 94, 0) = 4 : Fonts(3, 94, 1) = 10 : Fonts(3, 94, 2) = 17 : Fonts(3, 94, 3) = 0 : Fonts(3, 94, 4) = 0 : Fonts(3, 94, 5) = 0 : Fonts(3, 94, 6) = 0 : Fonts(3, 94, 7) = 0 '94 
        ' Entry 95 has a single nonzero slot, 31 in slot 6.
        Fonts(3, 95, 0) = 0 : Fonts(3, 95, 1) = 0 : Fonts(3, 95, 2) = 0 : Fonts(3, 95, 3) = 0 : Fonts(3, 95, 4) = 0 : Fonts(3, 95, 5) = 0 : Fonts(3, 95, 6) = 31 : Fonts(3, 95, 7) = 0 '95 
        ' Entry 96 uses slots 0-2 only (16, 8, 4).
        Fonts(3, 96, 0) = 16 : Fonts(3, 96, 1) = 8 : Fonts(3, 96, 2) = 4 : Fonts(3, 96, 3) = 0 : Fonts(3, 96, 4) = 0 : Fonts(3, 96, 5) = 0 : Fonts(3, 96, 6) = 0 : Fonts(3, 96, 7) = 0 '96 
        ' Entry 97 reappears unchanged as entry 224.
        Fonts(3, 97, 0) = 0 : Fonts(3, 97, 1) = 0 : Fonts(3, 97, 2) = 14 : Fonts(3, 97, 3) = 1 : Fonts(3, 97, 4) = 15 : Fonts(3, 97, 5) = 17 : Fonts(3, 97, 6) = 15 : Fonts(3, 97, 7) = 0 '97 
        ' Entries 98 and 104 differ only in slot 6 (30 versus 17).
        Fonts(3, 98, 0) = 16 : Fonts(3, 98, 1) = 16 : Fonts(3, 98, 2) = 22 : Fonts(3, 98, 3) = 25 : Fonts(3, 98, 4) = 17 : Fonts(3, 98, 5) = 17 : Fonts(3, 98, 6) = 30 : Fonts(3, 98, 7) = 0 '98 
        ' Entry 99 reappears unchanged as entry 241.
        Fonts(3, 99, 0) = 0 : Fonts(3, 99, 1) = 0 : Fonts(3, 99, 2) = 14 : Fonts(3, 99, 3) = 17 : Fonts(3, 99, 4) = 16 : Fonts(3, 99, 5) = 17 : Fonts(3, 99, 6) = 14 : Fonts(3, 99, 7) = 0 '99 
        ' Entry 100 ends 17, 17, 15 like entry 97 in slots 5-6.
        Fonts(3, 100, 0) = 1 : Fonts(3, 100, 1) = 1 : Fonts(3, 100, 2) = 13 : Fonts(3, 100, 3) = 19 : Fonts(3, 100, 4) = 17 : Fonts(3, 100, 5) = 17 : Fonts(3, 100, 6) = 15 : Fonts(3, 100, 7) = 0 '100 
        ' Entry 101 reappears unchanged as entry 229; entry 184 differs from it only in slot 0 (10
        ' instead of 0).
        Fonts(3, 101, 0) = 0 : Fonts(3, 101, 1) = 0 : Fonts(3, 101, 2) = 14 : Fonts(3, 101, 3) = 17 : Fonts(3, 101, 4) = 30 : Fonts(3, 101, 5) = 16 : Fonts(3, 101, 6) = 14 : Fonts(3, 101, 7) = 0 '101 
        ' Entry 102 holds 14 in slot 3 between 4s.
        Fonts(3, 102, 0) = 2 : Fonts(3, 102, 1) = 5 : Fonts(3, 102, 2) = 4 : Fonts(3, 102, 3) = 14 : Fonts(3, 102, 4) = 4 : Fonts(3, 102, 5) = 4 : Fonts(3, 102, 6) = 4 : Fonts(3, 102, 7) = 0 '102 
        ' Entries 103 and 113 differ only in slot 6 (14 versus 1).
        Fonts(3, 103, 0) = 0 : Fonts(3, 103, 1) = 13 : Fonts(3, 103, 2) = 19 : Fonts(3, 103, 3) = 19 : Fonts(3, 103, 4) = 13 : Fonts(3, 103, 5) = 1 : Fonts(3, 103, 6) = 14 : Fonts(3, 103, 7) = 0 '103 
        Fonts(3, 104, 0) = 16 : Fonts(3, 104, 1) = 16 : Fonts(3, 104, 2) = 22 : Fonts(3, 104, 3) = 25 : Fonts(3, 104, 4) = 17 : Fonts(3, 104, 5) = 17 : Fonts(3, 104, 6) = 17 : Fonts(3, 104, 7) = 0 '104 
        ' Entries 105 and 191 differ only in slot 0 (4 versus 10); both keep slot 1 at zero below
        ' a nonzero slot 0.
        Fonts(3, 105, 0) = 4 : Fonts(3, 105, 1) = 0 : Fonts(3, 105, 2) = 12 : Fonts(3, 105, 3) = 4 : Fonts(3, 105, 4) = 4 : Fonts(3, 105, 5) = 4 : Fonts(3, 105, 6) = 14 : Fonts(3, 105, 7) = 0 '105 
        ' Entry 106 likewise has a zero slot 1 between slot 0 (2) and slot 2 (6).
        Fonts(3, 106, 0) = 2 : Fonts(3, 106, 1) = 0 : Fonts(3, 106, 2) = 6 : Fonts(3, 106, 3) = 2 : Fonts(3, 106, 4) = 2 : Fonts(3, 106, 5) = 18 : Fonts(3, 106, 6) = 12 : Fonts(3, 106, 7) = 0 '106 
        ' Entry 107 holds 8 in slots 0-1, then 9, 10, 12, 10, 9.
        Fonts(3, 107, 0) = 8 : Fonts(3, 107, 1) = 8 : Fonts(3, 107, 2) = 9 : Fonts(3, 107, 3) = 10 : Fonts(3, 107, 4) = 12 : Fonts(3, 107, 5) = 10 : Fonts(3, 107, 6) = 9 : Fonts(3, 107, 7) = 0 '107 
        Fonts(3, 108, 0) = 12 : Fonts(3, 108, 1) = 4 : Fonts(3, 108, 2) = 4 : Fonts(3, 108, 3) = 4 : Fonts(3, 108, 4) = 4 : Fonts(3, 108, 5) = 4 : Fonts(3, 108, 6) = 14 : Fonts(3, 108, 7) = 0 '108 
        ' Entry 109 repeats 21 in slots 3-6.
        Fonts(3, 109, 0) = 0 : Fonts(3, 109, 1) = 0 : Fonts(3, 109, 2) = 26 : Fonts(3, 109, 3) = 21 : Fonts(3, 109, 4) = 21 : Fonts(3, 109, 5) = 21 : Fonts(3, 109, 6) = 21 : Fonts(3, 109, 7) = 0 '109 
        ' Entries 110 and 114 share slots 2-3 (22, 25); in slots 4-6 this entry has 17 and entry
        ' 114 has 16.
        Fonts(3, 110, 0) = 0 : Fonts(3, 110, 1) = 0 : Fonts(3, 110, 2) = 22 : Fonts(3, 110, 3) = 25 : Fonts(3, 110, 4) = 17 : Fonts(3, 110, 5) = 17 : Fonts(3, 110, 6) = 17 : Fonts(3, 110, 7) = 0 '110 
        ' Entry 111 reappears unchanged as entry 238.
        Fonts(3, 111, 0) = 0 : Fonts(3, 111, 1) = 0 : Fonts(3, 111, 2) = 14 : Fonts(3, 111, 3) = 17 : Fonts(3, 111, 4) = 17 : Fonts(3, 111, 5) = 17 : Fonts(3, 111, 6) = 14 : Fonts(3, 111, 7) = 0 '111 
        ' Entry 112 reappears unchanged as entry 240.
        Fonts(3, 112, 0) = 0 : Fonts(3, 112, 1) = 22 : Fonts(3, 112, 2) = 25 : Fonts(3, 112, 3) = 25 : Fonts(3, 112, 4) = 22 : Fonts(3, 112, 5) = 16 : Fonts(3, 112, 6) = 16 : Fonts(3, 112, 7) = 0 '112 
        Fonts(3, 113, 0) = 0 : Fonts(3, 113, 1) = 13 : Fonts(3, 113, 2) = 19 : Fonts(3, 113, 3) = 19 : Fonts(3, 113, 4) = 13 : Fonts(3, 113, 5) = 1 : Fonts(3, 113, 6) = 1 : Fonts(3, 113, 7) = 0 '113 
        Fonts(3, 114, 0) = 0 : Fonts(3, 114, 1) = 0 : Fonts(3, 114, 2) = 22 : Fonts(3, 114, 3) = 25 : Fonts(3, 114, 4) = 16 : Fonts(3, 114, 5) = 16 : Fonts(3, 114, 6) = 16 : Fonts(3, 114, 7) = 0 '114 
        ' Entry 115 reappears unchanged as entry 190.
        Fonts(3, 115, 0) = 0 : Fonts(3, 115, 1) = 0 : Fonts(3, 115, 2) = 15 : Fonts(3, 115, 3) = 16 : Fonts(3, 115, 4) = 14 : Fonts(3, 115, 5) = 1 : Fonts(3, 115, 6) = 30 : Fonts(3, 115, 7) = 0 '115 
        ' Entry 116 holds 31 in slot 2 between 8s.
        Fonts(3, 116, 0) = 8 : Fonts(3, 116, 1) = 8 : Fonts(3, 116, 2) = 31 : Fonts(3, 116, 3) = 8 : Fonts(3, 116, 4) = 8 : Fonts(3, 116, 5) = 9 : Fonts(3, 116, 6) = 6 : Fonts(3, 116, 7) = 0 '116 
        ' Entry 117 ends 18, 18, 18, 18, 13.
        Fonts(3, 117, 0) = 0 : Fonts(3, 117, 1) = 0 : Fonts(3, 117, 2) = 18 : Fonts(3, 117, 3) = 18 : Fonts(3, 117, 4) = 18 : Fonts(3, 117, 5) = 18 : Fonts(3, 117, 6) = 13 : Fonts(3, 117, 7) = 0 '117 
        Fonts(3, 118, 0) = 0 : Fonts(3, 118, 1) = 0 : Fonts(3, 118, 2) = 17 : Fonts(3, 118, 3) = 17 : Fonts(3, 118, 4) = 17 : Fonts(3, 118, 5) = 10 : Fonts(3, 118, 6) = 4 : Fonts(3, 118, 7) = 0 '118 
        Fonts(3, 119, 0) = 0 : Fonts(3, 119, 1) = 0 : Fonts(3, 119, 2) = 17 : Fonts(3, 119, 3) = 17 : Fonts(3, 119, 4) = 21 : Fonts(3, 119, 5) = 21 : Fonts(3, 119, 6) = 10 : Fonts(3, 119, 7) = 0 '119 
        ' Entry 120 reappears unchanged as entry 245.
        Fonts(3, 120, 0) = 0 : Fonts(3, 120, 1) = 0 : Fonts(3, 120, 2) = 17 : Fonts(3, 120, 3) = 10 : Fonts(3, 120, 4) = 4 : Fonts(3, 120, 5) = 10 : Fonts(3, 120, 6) = 17 : Fonts(3, 120, 7) = 0 '120 
        ' Entries 121 and 162 differ only in slots 0-1 (0, 17 here versus 10, 4).
        Fonts(3, 121, 0) = 0 : Fonts(3, 121, 1) = 17 : Fonts(3, 121, 2) = 17 : Fonts(3, 121, 3) = 19 : Fonts(3, 121, 4) = 13 : Fonts(3, 121, 5) = 1 : Fonts(3, 121, 6) = 14 : Fonts(3, 121, 7) = 0 '121 
        ' Entry 122 shares slots 3-5 (2, 4, 8) with entry 90 and has 31 in slots 2 and 6.
        Fonts(3, 122, 0) = 0 : Fonts(3, 122, 1) = 0 : Fonts(3, 122, 2) = 31 : Fonts(3, 122, 3) = 2 : Fonts(3, 122, 4) = 4 : Fonts(3, 122, 5) = 8 : Fonts(3, 122, 6) = 31 : Fonts(3, 122, 7) = 0 '122 
        ' Entries 123 and 125 hold the same values in opposite order: 2, 4, 4, 8, 4, 4, 2 here and
        ' 8, 4, 4, 2, 4, 4, 8 there.
        Fonts(3, 123, 0) = 2 : Fonts(3, 123, 1) = 4 : Fonts(3, 123, 2) = 4 : Fonts(3, 123, 3) = 8 : Fonts(3, 123, 4) = 4 : Fonts(3, 123, 5) = 4 : Fonts(3, 123, 6) = 2 : Fonts(3, 123, 7) = 0 '123 
        ' Entry 124 is 4 in every slot except slots 3 and 7; entry 166 also fills those two.
        Fonts(3, 124, 0) = 4 : Fonts(3, 124, 1) = 4 : Fonts(3, 124, 2) = 4 : Fonts(3, 124, 3) = 0 : Fonts(3, 124, 4) = 4 : Fonts(3, 124, 5) = 4 : Fonts(3, 124, 6) = 4 : Fonts(3, 124, 7) = 0 '124 
        Fonts(3, 125, 0) = 8 : Fonts(3, 125, 1) = 4 : Fonts(3, 125, 2) = 4 : Fonts(3, 125, 3) = 2 : Fonts(3, 125, 4) = 4 : Fonts(3, 125, 5) = 4 : Fonts(3, 125, 6) = 8 : Fonts(3, 125, 7) = 0 '125 
        ' Entry 126 uses slots 0-2 only (8, 21, 2).
        Fonts(3, 126, 0) = 8 : Fonts(3, 126, 1) = 21 : Fonts(3, 126, 2) = 2 : Fonts(3, 126, 3) = 0 : Fonts(3, 126, 4) = 0 : Fonts(3, 126, 5) = 0 : Fonts(3, 126, 6) = 0 : Fonts(3, 126, 7) = 0 '126 
        ' Entry 127 is the third all-zero entry, alongside entries 0 and 32.
        Fonts(3, 127, 0) = 0 : Fonts(3, 127, 1) = 0 : Fonts(3, 127, 2) = 0 : Fonts(3, 127, 3) = 0 : Fonts(3, 127, 4) = 0 : Fonts(3, 127, 5) = 0 : Fonts(3, 127, 6) = 0 : Fonts(3, 127, 7) = 0 '127 
        ' Entries 128 and 142 share slots 1-5 (8, 8, 10, 13, 9) and differ in slots 0 and 6; entry
        ' 158 holds 8, 10, 13, 9 in slots 3-6.
        Fonts(3, 128, 0) = 30 : Fonts(3, 128, 1) = 8 : Fonts(3, 128, 2) = 8 : Fonts(3, 128, 3) = 10 : Fonts(3, 128, 4) = 13 : Fonts(3, 128, 5) = 9 : Fonts(3, 128, 6) = 11 : Fonts(3, 128, 7) = 0 '128 
        ' Entry 129 is the first entry above 128 to use slot 7 (60) and values over 31 (61, 37,
        ' 39, 60).
        Fonts(3, 129, 0) = 31 : Fonts(3, 129, 1) = 17 : Fonts(3, 129, 2) = 61 : Fonts(3, 129, 3) = 37 : Fonts(3, 129, 4) = 37 : Fonts(3, 129, 5) = 37 : Fonts(3, 129, 6) = 39 : Fonts(3, 129, 7) = 60 '129 
        ' Entries 130, 132 and 134 keep 4 in every slot except slot 3, which holds 7, 60 and 63
        ' respectively. Together 7 and 60 cover every bit of 63 and overlap only in the bit worth
        ' 4.
        Fonts(3, 130, 0) = 4 : Fonts(3, 130, 1) = 4 : Fonts(3, 130, 2) = 4 : Fonts(3, 130, 3) = 7 : Fonts(3, 130, 4) = 4 : Fonts(3, 130, 5) = 4 : Fonts(3, 130, 6) = 4 : Fonts(3, 130, 7) = 4 '130 
        ' Entry 131 ends 8, 8, 8, 8 under 2, 15.
        Fonts(3, 131, 0) = 0 : Fonts(3, 131, 1) = 2 : Fonts(3, 131, 2) = 15 : Fonts(3, 131, 3) = 8 : Fonts(3, 131, 4) = 8 : Fonts(3, 131, 5) = 8 : Fonts(3, 131, 6) = 8 : Fonts(3, 131, 7) = 0 '131 
        Fonts(3, 132, 0) = 4 : Fonts(3, 132, 1) = 4 : Fonts(3, 132, 2) = 4 : Fonts(3, 132, 3) = 60 : Fonts(3, 132, 4) = 4 : Fonts(3, 132, 5) = 4 : Fonts(3, 132, 6) = 4 : Fonts(3, 132, 7) = 4 '132 
        ' Entry 133 has a single nonzero slot, 21 in slot 6.
        Fonts(3, 133, 0) = 0 : Fonts(3, 133, 1) = 0 : Fonts(3, 133, 2) = 0 : Fonts(3, 133, 3) = 0 : Fonts(3, 133, 4) = 0 : Fonts(3, 133, 5) = 0 : Fonts(3, 133, 6) = 21 : Fonts(3, 133, 7) = 0 '133 
        Fonts(3, 134, 0) = 4 : Fonts(3, 134, 1) = 4 : Fonts(3, 134, 2) = 4 : Fonts(3, 134, 3) = 63 : Fonts(3, 134, 4) = 4 : Fonts(3, 134, 5) = 4 : Fonts(3, 134, 6) = 4 : Fonts(3, 134, 7) = 4 '134 
        ' Entry 135 repeats entry 94's slots 0-2 (4, 10, 17) in slots 3-5.
        Fonts(3, 135, 0) = 4 : Fonts(3, 135, 1) = 10 : Fonts(3, 135, 2) = 17 : Fonts(3, 135, 3) = 4 : Fonts(3, 135, 4) = 10 : Fonts(3, 135, 5) = 17 : Fonts(3, 135, 6) = 0 : Fonts(3, 135, 7) = 0 '135 
        ' Entries 136 and 170 share slots 0-1 and 5-6 (6, 9 … 9, 6).
        Fonts(3, 136, 0) = 6 : Fonts(3, 136, 1) = 9 : Fonts(3, 136, 2) = 28 : Fonts(3, 136, 3) = 8 : Fonts(3, 136, 4) = 28 : Fonts(3, 136, 5) = 9 : Fonts(3, 136, 6) = 6 : Fonts(3, 136, 7) = 0 '136 
        ' Entry 137 uses all eight slots and includes 40 and 48, both above 31.
        Fonts(3, 137, 0) = 16 : Fonts(3, 137, 1) = 40 : Fonts(3, 137, 2) = 17 : Fonts(3, 137, 3) = 14 : Fonts(3, 137, 4) = 48 : Fonts(3, 137, 5) = 10 : Fonts(3, 137, 6) = 21 : Fonts(3, 137, 7) = 10 '137 
        ' Entry 138 reaches 54 in slot 6, its only value above 31.
        Fonts(3, 138, 0) = 28 : Fonts(3, 138, 1) = 20 : Fonts(3, 138, 2) = 20 : Fonts(3, 138, 3) = 22 : Fonts(3, 138, 4) = 21 : Fonts(3, 138, 5) = 21 : Fonts(3, 138, 6) = 54 : Fonts(3, 138, 7) = 0 '138 
        ' Entries 139 and 155 share slots 0-1, 3 and 5-6 and differ in slots 2 and 4 (8 here, 2
        ' there).
        Fonts(3, 139, 0) = 0 : Fonts(3, 139, 1) = 4 : Fonts(3, 139, 2) = 8 : Fonts(3, 139, 3) = 31 : Fonts(3, 139, 4) = 8 : Fonts(3, 139, 5) = 4 : Fonts(3, 139, 6) = 0 : Fonts(3, 139, 7) = 0 '139 
        Fonts(3, 140, 0) = 20 : Fonts(3, 140, 1) = 20 : Fonts(3, 140, 2) = 20 : Fonts(3, 140, 3) = 30 : Fonts(3, 140, 4) = 21 : Fonts(3, 140, 5) = 21 : Fonts(3, 140, 6) = 22 : Fonts(3, 140, 7) = 0 '140 
        ' Entries 141 and 157 differ only in slot 1 (20 versus 4).
        Fonts(3, 141, 0) = 2 : Fonts(3, 141, 1) = 20 : Fonts(3, 141, 2) = 17 : Fonts(3, 141, 3) = 18 : Fonts(3, 141, 4) = 28 : Fonts(3, 141, 5) = 18 : Fonts(3, 141, 6) = 17 : Fonts(3, 141, 7) = 0 '141 
        ' Shares slots 1-5 with entry 128; slot 0 is 31 and slot 6 is 9.
        Fonts(3, 142, 0) = 31 : Fonts(3, 142, 1) = 8 : Fonts(3, 142, 2) = 8 : Fonts(3, 142, 3) = 10 : Fonts(3, 142, 4) = 13 : Fonts(3, 142, 5) = 9 : Fonts(3, 142, 6) = 9 : Fonts(3, 142, 7) = 0 '142 
        ' Entries 143 and 159 share slots 2-6 (17, 17, 17, 31, 4); this entry has 17 in slots 0-1
        ' where entry 159 has zeros.
        Fonts(3, 143, 0) = 17 : Fonts(3, 143, 1) = 17 : Fonts(3, 143, 2) = 17 : Fonts(3, 143, 3) = 17 : Fonts(3, 143, 4) = 17 : Fonts(3, 143, 5) = 31 : Fonts(3, 143, 6) = 4 : Fonts(3, 143, 7) = 0 '143 
        ' Entry 144 holds entry 158's 8, 10, 13, 9 one slot earlier, in slots 2-5.
        Fonts(3, 144, 0) = 0 : Fonts(3, 144, 1) = 30 : Fonts(3, 144, 2) = 8 : Fonts(3, 144, 3) = 10 : Fonts(3, 144, 4) = 13 : Fonts(3, 144, 5) = 9 : Fonts(3, 144, 6) = 3 : Fonts(3, 144, 7) = 0 '144 
        ' Entries 145 to 148 combine slot 3 = 7 or 60 with 4 either below it (145, 146) or above
        ' it (147, 148); entries 150 and 183 do the same with 63, and entry 151 has 63 alone.
        Fonts(3, 145, 0) = 0 : Fonts(3, 145, 1) = 0 : Fonts(3, 145, 2) = 0 : Fonts(3, 145, 3) = 7 : Fonts(3, 145, 4) = 4 : Fonts(3, 145, 5) = 4 : Fonts(3, 145, 6) = 4 : Fonts(3, 145, 7) = 4 '145 
        Fonts(3, 146, 0) = 0 : Fonts(3, 146, 1) = 0 : Fonts(3, 146, 2) = 0 : Fonts(3, 146, 3) = 60 : Fonts(3, 146, 4) = 4 : Fonts(3, 146, 5) = 4 : Fonts(3, 146, 6) = 4 : Fonts(3, 146, 7) = 4 '146 
        Fonts(3, 147, 0) = 4 : Fonts(3, 147, 1) = 4 : Fonts(3, 147, 2) = 4 : Fonts(3, 147, 3) = 7 : Fonts(3, 147, 4) = 0 : Fonts(3, 147, 5) = 0 : Fonts(3, 147, 6) = 0 : Fonts(3, 147, 7) = 0 '147 
        Fonts(3, 148, 0) = 4 : Fonts(3, 148, 1) = 4 : Fonts(3, 148, 2) = 4 : Fonts(3, 148, 3) = 60 : Fonts(3, 148, 4) = 0 : Fonts(3, 148, 5) = 0 : Fonts(3, 148, 6) = 0 : Fonts(3, 148, 7) = 0 '148 
        ' Entry 149 holds 14 in slots 2-4 only, the same layout as entry 8 with 14 instead of 62.
        Fonts(3, 149, 0) = 0 : Fonts(3, 149, 1) = 0 : Fonts(3, 149, 2) = 14 : Fonts(3, 149, 3) = 14 : Fonts(3, 149, 4) = 14 : Fonts(3, 149, 5) = 0 : Fonts(3, 149, 6) = 0 : Fonts(3, 149, 7) = 0 '149 
        Fonts(3, 150, 0) = 0 : Fonts(3, 150, 1) = 0 : Fonts(3, 150, 2) = 0 : Fonts(3, 150, 3) = 63 : Fonts(3, 150, 4) = 4 : Fonts(3, 150, 5) = 4 : Fonts(3, 150, 6) = 4 : Fonts(3, 150, 7) = 4 '150 
        Fonts(3, 151, 0) = 0 : Fonts(3, 151, 1) = 0 : Fonts(3, 151, 2) = 0 : Fonts(3, 151, 3) = 63 : Fonts(3, 151, 4) = 0 : Fonts(3, 151, 5) = 0 : Fonts(3, 151, 6) = 0 : Fonts(3, 151, 7) = 0 '151 
        Fonts(3, 152, 0) = 2 : Fonts(3, 152, 1) = 21 : Fonts(3, 152, 2) = 21 : Fonts(3, 152, 3) = 14 : Fonts(3, 152, 4) = 4 : Fonts(3, 152, 5) = 4 : Fonts(3, 152, 6) = 4 : Fonts(3, 152, 7) = 0 '152 
        ' Entry 153 keeps its values in slots 0-3 (61, 23, 21, 21) and leaves slots 4-7 at zero.
        Fonts(3, 153, 0) = 61 : Fonts(3, 153, 1) = 23 : Fonts(3, 153, 2) = 21 : Fonts(3, 153, 3) = 21 : Fonts(3, 153, 4) = 0 : Fonts(3, 153, 5) = 0 : Fonts(3, 153, 6) = 0 : Fonts(3, 153, 7) = 0 '153 
        ' Entry 154 holds 11 in slots 4-5.
        Fonts(3, 154, 0) = 0 : Fonts(3, 154, 1) = 0 : Fonts(3, 154, 2) = 31 : Fonts(3, 154, 3) = 10 : Fonts(3, 154, 4) = 11 : Fonts(3, 154, 5) = 11 : Fonts(3, 154, 6) = 26 : Fonts(3, 154, 7) = 0 '154 
        Fonts(3, 155, 0) = 0 : Fonts(3, 155, 1) = 4 : Fonts(3, 155, 2) = 2 : Fonts(3, 155, 3) = 31 : Fonts(3, 155, 4) = 2 : Fonts(3, 155, 5) = 4 : Fonts(3, 155, 6) = 0 : Fonts(3, 155, 7) = 0 '155 
        Fonts(3, 156, 0) = 0 : Fonts(3, 156, 1) = 0 : Fonts(3, 156, 2) = 20 : Fonts(3, 156, 3) = 20 : Fonts(3, 156, 4) = 30 : Fonts(3, 156, 5) = 21 : Fonts(3, 156, 6) = 22 : Fonts(3, 156, 7) = 0 '156 
        ' Shares slots 2-6 (17, 18, 28, 18, 17) with entries 141 and 234.
        Fonts(3, 157, 0) = 2 : Fonts(3, 157, 1) = 4 : Fonts(3, 157, 2) = 17 : Fonts(3, 157, 3) = 18 : Fonts(3, 157, 4) = 28 : Fonts(3, 157, 5) = 18 : Fonts(3, 157, 6) = 17 : Fonts(3, 157, 7) = 0 '157 
        ' Entry 158 holds 28 in slot 2 between 8s.
        Fonts(3, 158, 0) = 0 : Fonts(3, 158, 1) = 8 : Fonts(3, 158, 2) = 28 : Fonts(3, 158, 3) = 8 : Fonts(3, 158, 4) = 10 : Fonts(3, 158, 5) = 13 : Fonts(3, 158, 6) = 9 : Fonts(3, 158, 7) = 0 '158 
        Fonts(3, 159, 0) = 0 : Fonts(3, 159, 1) = 0 : Fonts(3, 159, 2) = 17 : Fonts(3, 159, 3) = 17 : Fonts(3, 159, 4) = 17 : Fonts(3, 159, 5) = 31 : Fonts(3, 159, 6) = 4 : Fonts(3, 159, 7) = 0 '159 
        Fonts(3, 160, 0) = 1 : Fonts(3, 160, 1) = 1 : Fonts(3, 160, 2) = 5 : Fonts(3, 160, 3) = 13 : Fonts(3, 160, 4) = 31 : Fonts(3, 160, 5) = 12 : Fonts(3, 160, 6) = 4 : Fonts(3, 160, 7) = 0 '160 
        ' Entries 161 and 162 share slots 0-2 (10, 4, 17); after that, entry 162 continues exactly
        ' as entry 121 does.
        Fonts(3, 161, 0) = 10 : Fonts(3, 161, 1) = 4 : Fonts(3, 161, 2) = 17 : Fonts(3, 161, 3) = 17 : Fonts(3, 161, 4) = 10 : Fonts(3, 161, 5) = 4 : Fonts(3, 161, 6) = 4 : Fonts(3, 161, 7) = 0 '161 
        Fonts(3, 162, 0) = 10 : Fonts(3, 162, 1) = 4 : Fonts(3, 162, 2) = 17 : Fonts(3, 162, 3) = 19 : Fonts(3, 162, 4) = 13 : Fonts(3, 162, 5) = 1 : Fonts(3, 162, 6) = 14 : Fonts(3, 162, 7) = 0 '162 
        ' Entry 163 holds 2 in slots 1-3.
        Fonts(3, 163, 0) = 15 : Fonts(3, 163, 1) = 2 : Fonts(3, 163, 2) = 2 : Fonts(3, 163, 3) = 2 : Fonts(3, 163, 4) = 18 : Fonts(3, 163, 5) = 18 : Fonts(3, 163, 6) = 12 : Fonts(3, 163, 7) = 0 '163 
        ' Entry 164 repeats 17, 10, 4 in slots 1-3 and again in slots 4-6.
        Fonts(3, 164, 0) = 0 : Fonts(3, 164, 1) = 17 : Fonts(3, 164, 2) = 10 : Fonts(3, 164, 3) = 4 : Fonts(3, 164, 4) = 17 : Fonts(3, 164, 5) = 10 : Fonts(3, 164, 6) = 4 : Fonts(3, 164, 7) = 0 '164 
        ' Entry 165 holds 16 in slots 2-6.
        Fonts(3, 165, 0) = 1 : Fonts(3, 165, 1) = 31 : Fonts(3, 165, 2) = 16 : Fonts(3, 165, 3) = 16 : Fonts(3, 165, 4) = 16 : Fonts(3, 165, 5) = 16 : Fonts(3, 165, 6) = 16 : Fonts(3, 165, 7) = 0 '165 
        ' Entry 166 holds 4 in all eight slots, the fourth uniform entry.
        Fonts(3, 166, 0) = 4 : Fonts(3, 166, 1) = 4 : Fonts(3, 166, 2) = 4 : Fonts(3, 166, 3) = 4 : Fonts(3, 166, 4) = 4 : Fonts(3, 166, 5) = 4 : Fonts(3, 166, 6) = 4 : Fonts(3, 166, 7) = 4 '166 
        ' Entry 167 holds 4 in slots 2 and 4, around 10 in slot 3.
        Fonts(3, 167, 0) = 14 : Fonts(3, 167, 1) = 8 : Fonts(3, 167, 2) = 4 : Fonts(3, 167, 3) = 10 : Fonts(3, 167, 4) = 4 : Fonts(3, 167, 5) = 2 : Fonts(3, 167, 6) = 14 : Fonts(3, 167, 7) = 0 '167 
        Fonts(3, 168, 0) = 10 : Fonts(3, 168, 1) = 0 : Fonts(3, 168, 2) = 31 : Fonts(3, 168, 3) = 16 : Fonts(3, 168, 4) = 28 : Fonts(3, 168, 5) = 16 : Fonts(3, 168, 6) = 31 : Fonts(3, 168, 7) = 0 '168 
        ' Entry 169 reads 30, 33, 37, 41 and then the same four values in reverse. It is the last
        ' entry with a nonzero slot 7; from entry 170 to 255, slot 7 is always zero.
        Fonts(3, 169, 0) = 30 : Fonts(3, 169, 1) = 33 : Fonts(3, 169, 2) = 37 : Fonts(3, 169, 3) = 41 : Fonts(3, 169, 4) = 41 : Fonts(3, 169, 5) = 37 : Fonts(3, 169, 6) = 33 : Fonts(3, 169, 7) = 30 '169 
        ' Shares its outer slots with entry 136 and holds 28 in slot 3 between 16s.
        Fonts(3, 170, 0) = 6 : Fonts(3, 170, 1) = 9 : Fonts(3, 170, 2) = 16 : Fonts(3, 170, 3) = 28 : Fonts(3, 170, 4) = 16 : Fonts(3, 170, 5) = 9 : Fonts(3, 170, 6) = 6 : Fonts(3, 170, 7) = 0 '170 
        ' Entries 171 and 187 use 9, 18 and 36 in opposite order: this entry rises to 36 in slot
        ' 3, while entry 187 starts at 36 in slot 1 and falls to 9 in slot 3.
        Fonts(3, 171, 0) = 0 : Fonts(3, 171, 1) = 9 : Fonts(3, 171, 2) = 18 : Fonts(3, 171, 3) = 36 : Fonts(3, 171, 4) = 18 : Fonts(3, 171, 5) = 9 : Fonts(3, 171, 6) = 0 : Fonts(3, 171, 7) = 0 '171 
        ' Entry 173 holds this entry's slots 0-6 in reverse order.
        Fonts(3, 172, 0) = 4 : Fonts(3, 172, 1) = 14 : Fonts(3, 172, 2) = 21 : Fonts(3, 172, 3) = 4 : Fonts(3, 172, 4) = 4 : Fonts(3, 172, 5) = 4 : Fonts(3, 172, 6) = 4 : Fonts(3, 172, 7) = 0 '172 
        Fonts(3, 173, 0) = 4 : Fonts(3, 173, 1) = 4 : Fonts(3, 173, 2) = 4 : Fonts(3, 173, 3) = 4 : Fonts(3, 173, 4) = 21 : Fonts(3, 173, 5) = 14 : Fonts(3, 173, 6) = 4 : Fonts(3, 173, 7) = 0 '173 
        Fonts(3, 174, 0) = 14 : Fonts(3, 174, 1) = 21 : Fonts(3, 174, 2) = 21 : Fonts(3, 174, 3) = 23 : Fonts(3, 174, 4) = 17 : Fonts(3, 174, 5) = 17 : Fonts(3, 174, 6) = 14 : Fonts(3, 174, 7) = 0 '174 
        ' Entries 175 and 168 share slots 0-2 (10, 0, 31) and slot 6 (31).
        Fonts(3, 175, 0) = 10 : Fonts(3, 175, 1) = 0 : Fonts(3, 175, 2) = 31 : Fonts(3, 175, 3) = 4 : Fonts(3, 175, 4) = 4 : Fonts(3, 175, 5) = 4 : Fonts(3, 175, 6) = 31 : Fonts(3, 175, 7) = 0 '175 
        Fonts(3, 176, 0) = 12 : Fonts(3, 176, 1) = 18 : Fonts(3, 176, 2) = 18 : Fonts(3, 176, 3) = 12 : Fonts(3, 176, 4) = 0 : Fonts(3, 176, 5) = 0 : Fonts(3, 176, 6) = 0 : Fonts(3, 176, 7) = 0 '176 
        Fonts(3, 177, 0) = 4 : Fonts(3, 177, 1) = 4 : Fonts(3, 177, 2) = 31 : Fonts(3, 177, 3) = 4 : Fonts(3, 177, 4) = 4 : Fonts(3, 177, 5) = 0 : Fonts(3, 177, 6) = 31 : Fonts(3, 177, 7) = 0 '177 
        ' Entry 178 uses slots 0-4 only.
        Fonts(3, 178, 0) = 8 : Fonts(3, 178, 1) = 20 : Fonts(3, 178, 2) = 4 : Fonts(3, 178, 3) = 8 : Fonts(3, 178, 4) = 28 : Fonts(3, 178, 5) = 0 : Fonts(3, 178, 6) = 0 : Fonts(3, 178, 7) = 0 '178 
        ' Entry 179 has a zero slot 1 under 2 in slot 0, like entries 105 and 106.
        Fonts(3, 179, 0) = 2 : Fonts(3, 179, 1) = 0 : Fonts(3, 179, 2) = 6 : Fonts(3, 179, 3) = 2 : Fonts(3, 179, 4) = 2 : Fonts(3, 179, 5) = 2 : Fonts(3, 179, 6) = 7 : Fonts(3, 179, 7) = 0 '179 
        ' Entry 180 holds 16 in slots 3-6 under 1, 31.
        Fonts(3, 180, 0) = 0 : Fonts(3, 180, 1) = 1 : Fonts(3, 180, 2) = 31 : Fonts(3, 180, 3) = 16 : Fonts(3, 180, 4) = 16 : Fonts(3, 180, 5) = 16 : Fonts(3, 180, 6) = 16 : Fonts(3, 180, 7) = 0 '180 
        Fonts(3, 181, 0) = 0 : Fonts(3, 181, 1) = 0 : Fonts(3, 181, 2) = 18 : Fonts(3, 181, 3) = 18 : Fonts(3, 181, 4) = 18 : Fonts(3, 181, 5) = 31 : Fonts(3, 181, 6) = 16 : Fonts(3, 181, 7) = 0 '181 
        ' Entry 182 holds 5 in slots 4-6.
        Fonts(3, 182, 0) = 15 : Fonts(3, 182, 1) = 21 : Fonts(3, 182, 2) = 21 : Fonts(3, 182, 3) = 13 : Fonts(3, 182, 4) = 5 : Fonts(3, 182, 5) = 5 : Fonts(3, 182, 6) = 5 : Fonts(3, 182, 7) = 0 '182 
        Fonts(3, 183, 0) = 4 : Fonts(3, 183, 1) = 4 : Fonts(3, 183, 2) = 4 : Fonts(3, 183, 3) = 63 : Fonts(3, 183, 4) = 0 : Fonts(3, 183, 5) = 0 : Fonts(3, 183, 6) = 0 : Fonts(3, 183, 7) = 0 '183 
        ' Differs from entry 101 only in slot 0 (10 instead of 0).
        Fonts(3, 184, 0) = 10 : Fonts(3, 184, 1) = 0 : Fonts(3, 184, 2) = 14 : Fonts(3, 184, 3) = 17 : Fonts(3, 184, 4) = 30 : Fonts(3, 184, 5) = 16 : Fonts(3, 184, 6) = 14 : Fonts(3, 184, 7) = 0 '184 
        ' Entry 185 has values above 31 in slots 0 through 6 (42 to 59), while slot 7 stays zero.
        Fonts(3, 185, 0) = 42 : Fonts(3, 185, 1) = 45 : Fonts(3, 185, 2) = 58 : Fonts(3, 185, 3) = 56 : Fonts(3, 185, 4) = 59 : Fonts(3, 185, 5) = 40 : Fonts(3, 185, 6) = 40 : Fonts(3, 185, 7) = 0 '185 
        ' Entry 186 differs from entry 101 in slots 3-4 (16, 28 versus 17, 30).
        Fonts(3, 186, 0) = 0 : Fonts(3, 186, 1) = 0 : Fonts(3, 186, 2) = 14 : Fonts(3, 186, 3) = 16 : Fonts(3, 186, 4) = 28 : Fonts(3, 186, 5) = 16 : Fonts(3, 186, 6) = 14 : Fonts(3, 186, 7) = 0 '186 
        Fonts(3, 187, 0) = 0 : Fonts(3, 187, 1) = 36 : Fonts(3, 187, 2) = 18 : Fonts(3, 187, 3) = 9 : Fonts(3, 187, 4) = 18 : Fonts(3, 187, 5) = 36 : Fonts(3, 187, 6) = 0 : Fonts(3, 187, 7) = 0 '187 
        ' Entry 188 shares slots 3-6 (1, 1, 17, 14) with entry 53.
        Fonts(3, 188, 0) = 4 : Fonts(3, 188, 1) = 0 : Fonts(3, 188, 2) = 15 : Fonts(3, 188, 3) = 1 : Fonts(3, 188, 4) = 1 : Fonts(3, 188, 5) = 17 : Fonts(3, 188, 6) = 14 : Fonts(3, 188, 7) = 0 '188 
        ' Second copy of entry 83.
        Fonts(3, 189, 0) = 14 : Fonts(3, 189, 1) = 17 : Fonts(3, 189, 2) = 16 : Fonts(3, 189, 3) = 14 : Fonts(3, 189, 4) = 1 : Fonts(3, 189, 5) = 17 : Fonts(3, 189, 6) = 14 : Fonts(3, 189, 7) = 0 '189 
        ' Second copy of entry 115.
        Fonts(3, 190, 0) = 0 : Fonts(3, 190, 1) = 0 : Fonts(3, 190, 2) = 15 : Fonts(3, 190, 3) = 16 : Fonts(3, 190, 4) = 14 : Fonts(3, 190, 5) = 1 : Fonts(3, 190, 6) = 30 : Fonts(3, 190, 7) = 0 '190 
        ' Differs from entry 105 only in slot 0.
        Fonts(3, 191, 0) = 10 : Fonts(3, 191, 1) = 0 : Fonts(3, 191, 2) = 12 : Fonts(3, 191, 3) = 4 : Fonts(3, 191, 4) = 4 : Fonts(3, 191, 5) = 4 : Fonts(3, 191, 6) = 14 : Fonts(3, 191, 7) = 0 '191 
        ' Second copy of entry 65.
        Fonts(3, 192, 0) = 14 : Fonts(3, 192, 1) = 17 : Fonts(3, 192, 2) = 17 : Fonts(3, 192, 3) = 17 : Fonts(3, 192, 4) = 31 : Fonts(3, 192, 5) = 17 : Fonts(3, 192, 6) = 17 : Fonts(3, 192, 7) = 0 '192 
        ' Entry 193 takes slots 0-2 from entry 195 (31, 16, 16) and slots 3-6 from entry 194 (30,
        ' 17, 17, 30).
        Fonts(3, 193, 0) = 31 : Fonts(3, 193, 1) = 16 : Fonts(3, 193, 2) = 16 : Fonts(3, 193, 3) = 30 : Fonts(3, 193, 4) = 17 : Fonts(3, 193, 5) = 17 : Fonts(3, 193, 6) = 30 : Fonts(3, 193, 7) = 0 '193 
        Fonts(3, 194, 0) = 30 : Fonts(3, 194, 1) = 17 : Fonts(3, 194, 2) = 17 : Fonts(3, 194, 3) = 30 : Fonts(3, 194, 4) = 17 : Fonts(3, 194, 5) = 17 : Fonts(3, 194, 6) = 30 : Fonts(3, 194, 7) = 0 '194 
        Fonts(3, 195, 0) = 31 : Fonts(3, 195, 1) = 16 : Fonts(3, 195, 2) = 16 : Fonts(3, 195, 3) = 16 : Fonts(3, 195, 4) = 16 : Fonts(3, 195, 5) = 16 : Fonts(3, 195, 6) = 16 : Fonts(3, 195, 7) = 0 '195 
        ' Entries 196 and 228 differ only in slots 0-1 (15, 10 here versus 0, 14).
        Fonts(3, 196, 0) = 15 : Fonts(3, 196, 1) = 10 : Fonts(3, 196, 2) = 10 : Fonts(3, 196, 3) = 10 : Fonts(3, 196, 4) = 18 : Fonts(3, 196, 5) = 31 : Fonts(3, 196, 6) = 17 : Fonts(3, 196, 7) = 0 '196 
        ' Second copy of entry 69.
        Fonts(3, 197, 0) = 31 : Fonts(3, 197, 1) = 16 : Fonts(3, 197, 2) = 16 : Fonts(3, 197, 3) = 30 : Fonts(3, 197, 4) = 16 : Fonts(3, 197, 5) = 16 : Fonts(3, 197, 6) = 31 : Fonts(3, 197, 7) = 0 '197 
        ' Entries 198 and 230 share the run 21, 14, 4, 14, 21, which sits in slots 1-5 here and in
        ' slots 2-6 in entry 230.
        Fonts(3, 198, 0) = 21 : Fonts(3, 198, 1) = 21 : Fonts(3, 198, 2) = 14 : Fonts(3, 198, 3) = 4 : Fonts(3, 198, 4) = 14 : Fonts(3, 198, 5) = 21 : Fonts(3, 198, 6) = 21 : Fonts(3, 198, 7) = 0 '198 
        Fonts(3, 199, 0) = 14 : Fonts(3, 199, 1) = 17 : Fonts(3, 199, 2) = 2 : Fonts(3, 199, 3) = 4 : Fonts(3, 199, 4) = 2 : Fonts(3, 199, 5) = 17 : Fonts(3, 199, 6) = 14 : Fonts(3, 199, 7) = 0 '199 
        ' Entry 200 holds 19, 21, 25 in slots 2-4; entry 232 places the same run one slot later.
        Fonts(3, 200, 0) = 17 : Fonts(3, 200, 1) = 17 : Fonts(3, 200, 2) = 19 : Fonts(3, 200, 3) = 21 : Fonts(3, 200, 4) = 25 : Fonts(3, 200, 5) = 17 : Fonts(3, 200, 6) = 17 : Fonts(3, 200, 7) = 0 '200 
        ' Entry 201 reappears unchanged as entry 233 and carries the 19, 21, 25 run in slots 3-5,
        ' like entry 232.
        Fonts(3, 201, 0) = 10 : Fonts(3, 201, 1) = 4 : Fonts(3, 201, 2) = 17 : Fonts(3, 201, 3) = 19 : Fonts(3, 201, 4) = 21 : Fonts(3, 201, 5) = 25 : Fonts(3, 201, 6) = 17 : Fonts(3, 201, 7) = 0 '201 
        ' Second copy of entry 75.
        Fonts(3, 202, 0) = 17 : Fonts(3, 202, 1) = 18 : Fonts(3, 202, 2) = 20 : Fonts(3, 202, 3) = 24 : Fonts(3, 202, 4) = 20 : Fonts(3, 202, 5) = 18 : Fonts(3, 202, 6) = 17 : Fonts(3, 202, 7) = 0 '202 
        ' Entries 203 and 235 share slots 3-6 (9, 9, 9, 25).
        Fonts(3, 203, 0) = 15 : Fonts(3, 203, 1) = 9 : Fonts(3, 203, 2) = 9 : Fonts(3, 203, 3) = 9 : Fonts(3, 203, 4) = 9 : Fonts(3, 203, 5) = 9 : Fonts(3, 203, 6) = 25 : Fonts(3, 203, 7) = 0 '203 
        Fonts(3, 204, 0) = 17 : Fonts(3, 204, 1) = 27 : Fonts(3, 204, 2) = 21 : Fonts(3, 204, 3) = 21 : Fonts(3, 204, 4) = 17 : Fonts(3, 204, 5) = 17 : Fonts(3, 204, 6) = 17 : Fonts(3, 204, 7) = 0 '204 
        ' Second copy of entry 72.
        Fonts(3, 205, 0) = 17 : Fonts(3, 205, 1) = 17 : Fonts(3, 205, 2) = 17 : Fonts(3, 205, 3) = 31 : Fonts(3, 205, 4) = 17 : Fonts(3, 205, 5) = 17 : Fonts(3, 205, 6) = 17 : Fonts(3, 205, 7) = 0 '205 
        Fonts(3, 206, 0) = 14 : Fonts(3, 206, 1) = 17 : Fonts(3, 206, 2) = 17 : Fonts(3, 206, 3) = 17 : Fonts(3, 206, 4) = 17 : Fonts(3, 206, 5) = 17 : Fonts(3, 206, 6) = 14 : Fonts(3, 206, 7) = 0 '206 
        ' Entry 207 holds 17 in slots 1-6 under 31.
        Fonts(3, 207, 0) = 31 : Fonts(3, 207, 1) = 17 : Fonts(3, 207, 2) = 17 : Fonts(3, 207, 3) = 17 : Fonts(3, 207, 4) = 17 : Fonts(3, 207, 5) = 17 : Fonts(3, 207, 6) = 17 : Fonts(3, 207, 7) = 0 '207 
        Fonts(3, 208, 0) = 30 : Fonts(3, 208, 1) = 17 : Fonts(3, 208, 2) = 17 : Fonts(3, 208, 3) = 30 : Fonts(3, 208, 4) = 16 : Fonts(3, 208, 5) = 16 : Fonts(3, 208, 6) = 16 : Fonts(3, 208, 7) = 0 '208 
        Fonts(3, 209, 0) = 14 : Fonts(3, 209, 1) = 17 : Fonts(3, 209, 2) = 16 : Fonts(3, 209, 3) = 16 : Fonts(3, 209, 4) = 16 : Fonts(3, 209, 5) = 17 : Fonts(3, 209, 6) = 14 : Fonts(3, 209, 7) = 0 '209 
        ' Second copy of entry 84.
        Fonts(3, 210, 0) = 31 : Fonts(3, 210, 1) = 4 : Fonts(3, 210, 2) = 4 : Fonts(3, 210, 3) = 4 : Fonts(3, 210, 4) = 4 : Fonts(3, 210, 5) = 4 : Fonts(3, 210, 6) = 4 : Fonts(3, 210, 7) = 0 '210 
        ' Entries 211 and 243 share slots 3-6 (10, 4, 8, 16).
        Fonts(3, 211, 0) = 17 : Fonts(3, 211, 1) = 17 : Fonts(3, 211, 2) = 10 : Fonts(3, 211, 3) = 10 : Fonts(3, 211, 4) = 4 : Fonts(3, 211, 5) = 8 : Fonts(3, 211, 6) = 16 : Fonts(3, 211, 7) = 0 '211 
        Fonts(3, 212, 0) = 4 : Fonts(3, 212, 1) = 14 : Fonts(3, 212, 2) = 21 : Fonts(3, 212, 3) = 21 : Fonts(3, 212, 4) = 21 : Fonts(3, 212, 5) = 14 : Fonts(3, 212, 6) = 4 : Fonts(3, 212, 7) = 0 '212 
        Fonts(3, 213, 0) = 17 : Fonts(3, 213, 1) = 17 : Fonts(3, 213, 2) = 10 : Fonts(3, 213, 3) = 4 : Fonts(3, 213, 4) = 10 : Fonts(3, 213, 5) = 17 : Fonts(3, 213, 6) = 17 : Fonts(3, 213, 7) = 0 '213 
        ' Entries 214 and 181 both hold 18s followed by 31 in slot 5, but differ in slot 6 (1
        ' here, 16 there).
        Fonts(3, 214, 0) = 18 : Fonts(3, 214, 1) = 18 : Fonts(3, 214, 2) = 18 : Fonts(3, 214, 3) = 18 : Fonts(3, 214, 4) = 18 : Fonts(3, 214, 5) = 31 : Fonts(3, 214, 6) = 1 : Fonts(3, 214, 7) = 0 '214 
        Fonts(3, 215, 0) = 17 : Fonts(3, 215, 1) = 17 : Fonts(3, 215, 2) = 17 : Fonts(3, 215, 3) = 17 : Fonts(3, 215, 4) = 15 : Fonts(3, 215, 5) = 1 : Fonts(3, 215, 6) = 1 : Fonts(3, 215, 7) = 0 '215 
        ' Entries 216 and 248 both end with 31 in slot 6 after runs of 21; entry 248 has zeros in
        ' slots 0-1.
        Fonts(3, 216, 0) = 21 : Fonts(3, 216, 1) = 21 : Fonts(3, 216, 2) = 21 : Fonts(3, 216, 3) = 21 : Fonts(3, 216, 4) = 21 : Fonts(3, 216, 5) = 21 : Fonts(3, 216, 6) = 31 : Fonts(3, 216, 7) = 0 '216 
        ' Entries 217 and 249 differ only in slot 0 (21 versus 0).
        Fonts(3, 217, 0) = 21 : Fonts(3, 217, 1) = 21 : Fonts(3, 217, 2) = 21 : Fonts(3, 217, 3) = 21 : Fonts(3, 217, 4) = 21 : Fonts(3, 217, 5) = 31 : Fonts(3, 217, 6) = 1 : Fonts(3, 217, 7) = 0 '217 
        ' Entries 218 and 250 use the values 28, 4, 6 and 5, but this entry starts with 28 in slot
        ' 0 and entry 250 starts with it in slot 2.
        Fonts(3, 218, 0) = 28 : Fonts(3, 218, 1) = 4 : Fonts(3, 218, 2) = 4 : Fonts(3, 218, 3) = 6 : Fonts(3, 218, 4) = 5 : Fonts(3, 218, 5) = 5 : Fonts(3, 218, 6) = 6 : Fonts(3, 218, 7) = 0 '218 
        Fonts(3, 219, 0) = 17 : Fonts(3, 219, 1) = 17 : Fonts(3, 219, 2) = 17 : Fonts(3, 219, 3) = 25 : Fonts(3, 219, 4) = 21 : Fonts(3, 219, 5) = 21 : Fonts(3, 219, 6) = 25 : Fonts(3, 219, 7) = 0 '219 
        Fonts(3, 220, 0) = 16 : Fonts(3, 220, 1) = 16 : Fonts(3, 220, 2) = 16 : Fonts(3, 220, 3) = 30 : Fonts(3, 220, 4) = 17 : Fonts(3, 220, 5) = 17 : Fonts(3, 220, 6) = 30 : Fonts(3, 220, 7) = 0 '220 
        Fonts(3, 221, 0) = 12 : Fonts(3, 221, 1) = 18 : Fonts(3, 221, 2) = 1 : Fonts(3, 221, 3) = 7 : Fonts(3, 221, 4) = 1 : Fonts(3, 221, 5) = 18 : Fonts(3, 221, 6) = 12 : Fonts(3, 221, 7) = 0 '221 
        ' Shares slots 2-4 (21, 29, 21) with slots 3-5 of entry 254.
        Fonts(3, 222, 0) = 18 : Fonts(3, 222, 1) = 21 : Fonts(3, 222, 2) = 21 : Fonts(3, 222, 3) = 29 : Fonts(3, 222, 4) = 21 : Fonts(3, 222, 5) = 21 : Fonts(3, 222, 6) = 18 : Fonts(3, 222, 7) = 0 '222 
        Fonts(3, 223, 0) = 15 : Fonts(3, 223, 1) = 17 : Fonts(3, 223, 2) = 17 : Fonts(3, 223, 3) = 15 : Fonts(3, 223, 4) = 5 : Fonts(3, 223, 5) = 9 : Fonts(3, 223, 6) = 17 : Fonts(3, 223, 7) = 0 '223 
        ' Second copy of entry 97. From here to entry 255, slot 0 is zero in every entry except
        ' 225 and 233.
        Fonts(3, 224, 0) = 0 : Fonts(3, 224, 1) = 0 : Fonts(3, 224, 2) = 14 : Fonts(3, 224, 3) = 1 : Fonts(3, 224, 4) = 15 : Fonts(3, 224, 5) = 17 : Fonts(3, 224, 6) = 15 : Fonts(3, 224, 7) = 0 '224 
        ' Entry 225 is one of the two entries in this last block with a nonzero slot 0 (1).
        Fonts(3, 225, 0) = 1 : Fonts(3, 225, 1) = 14 : Fonts(3, 225, 2) = 16 : Fonts(3, 225, 3) = 30 : Fonts(3, 225, 4) = 17 : Fonts(3, 225, 5) = 17 : Fonts(3, 225, 6) = 14 : Fonts(3, 225, 7) = 0 '225 
        ' Entry 226 alternates 30 and 17 in slots 2-6, ending on 30.
        Fonts(3, 226, 0) = 0 : Fonts(3, 226, 1) = 0 : Fonts(3, 226, 2) = 30 : Fonts(3, 226, 3) = 17 : Fonts(3, 226, 4) = 30 : Fonts(3, 226, 5) = 17 : Fonts(3, 226, 6) = 30 : Fonts(3, 226, 7) = 0 '226 
        ' Entry 227 holds 8 in slots 3-6 under 15 in slot 2.
        Fonts(3, 227, 0) = 0 : Fonts(3, 227, 1) = 0 : Fonts(3, 227, 2) = 15 : Fonts(3, 227, 3) = 8 : Fonts(3, 227, 4) = 8 : Fonts(3, 227, 5) = 8 : Fonts(3, 227, 6) = 8 : Fonts(3, 227, 7) = 0 '227 
        Fonts(3, 228, 0) = 0 : Fonts(3, 228, 1) = 14 : Fonts(3, 228, 2) = 10 : Fonts(3, 228, 3) = 10 : Fonts(3, 228, 4) = 18 : Fonts(3, 228, 5) = 31 : Fonts(3, 228, 6) = 17 : Fonts(3, 228, 7) = 0 '228 
        ' Second copy of entry 101.
        Fonts(3, 229, 0) = 0 : Fonts(3, 229, 1) = 0 : Fonts(3, 229, 2) = 14 : Fonts(3, 229, 3) = 17 : Fonts(3, 229, 4) = 30 : Fonts(3, 229, 5) = 16 : Fonts(3, 229, 6) = 14 : Fonts(3, 229, 7) = 0 '229 
        Fonts(3, 230, 0) = 0 : Fonts(3, 230, 1) = 0 : Fonts(3, 230, 2) = 21 : Fonts(3, 230, 3) = 14 : Fonts(3, 230, 4) = 4 : Fonts(3, 230, 5) = 14 : Fonts(3, 230, 6) = 21 : Fonts(3, 230, 7) = 0 '230 
        ' Entries 231 and 253 differ only in slot 4 (6 versus 7).
        Fonts(3, 231, 0) = 0 : Fonts(3, 231, 1) = 0 : Fonts(3, 231, 2) = 14 : Fonts(3, 231, 3) = 1 : Fonts(3, 231, 4) = 6 : Fonts(3, 231, 5) = 1 : Fonts(3, 231, 6) = 14 : Fonts(3, 231, 7) = 0 '231 
        Fonts(3, 232, 0) = 0 : Fonts(3, 232, 1) = 0 : Fonts(3, 232, 2) = 17 : Fonts(3, 232, 3) = 19 : Fonts(3, 232, 4) = 21 : Fonts(3, 232, 5) = 25 : Fonts(3, 232, 6) = 17 : Fonts(3, 232, 7) = 0 '232 
        ' Second copy of entry 201, and the other entry in this block with a nonzero slot 0.
        Fonts(3, 233, 0) = 10 : Fonts(3, 233, 1) = 4 : Fonts(3, 233, 2) = 17 : Fonts(3, 233, 3) = 19 : Fonts(3, 233, 4) = 21 : Fonts(3, 233, 5) = 25 : Fonts(3, 233, 6) = 17 : Fonts(3, 233, 7) = 0 '233 
        ' Entry 234 shares slots 2-6 (17, 18, 28, 18, 17) with entries 141 and 157.
        Fonts(3, 234, 0) = 0 : Fonts(3, 234, 1) = 0 : Fonts(3, 234, 2) = 17 : Fonts(3, 234, 3) = 18 : Fonts(3, 234, 4) = 28 : Fonts(3, 234, 5) = 18 : Fonts(3, 234, 6) = 17 : Fonts(3, 234, 7) = 0 '234 
        Fonts(3, 235, 0) = 0 : Fonts(3, 235, 1) = 0 : Fonts(3, 235, 2) = 15 : Fonts(3, 235, 3) = 9 : Fonts(3, 235, 4) = 9 : Fonts(3, 235, 5) = 9 : Fonts(3, 235, 6) = 25 : Fonts(3, 235, 7) = 0 '235 
        Fonts(3, 236, 0) = 0 : Fonts(3, 236, 1) = 0 : Fonts(3, 236, 2) = 17 : Fonts(3, 236, 3) = 27 : Fonts(3, 236, 4) = 21 : Fonts(3, 236, 5) = 17 : Fonts(3, 236, 6) = 17 : Fonts(3, 236, 7) = 0 '236 
        ' Entry 237 places 17, 17, 31, 17, 17 in slots 2-6.
        Fonts(3, 237, 0) = 0 : Fonts(3, 237, 1) = 0 : Fonts(3, 237, 2) = 17 : Fonts(3, 237, 3) = 17 : Fonts(3, 237, 4) = 31 : Fonts(3, 237, 5) = 17 : Fonts(3, 237, 6) = 17 : Fonts(3, 237, 7) = 0 '237 
        ' Second copy of entry 111.
        Fonts(3, 238, 0) = 0 : Fonts(3, 238, 1) = 0 : Fonts(3, 238, 2) = 14 : Fonts(3, 238, 3) = 17 : Fonts(3, 238, 4) = 17 : Fonts(3, 238, 5) = 17 : Fonts(3, 238, 6) = 14 : Fonts(3, 238, 7) = 0 '238 
        Fonts(3, 239, 0) = 0 : Fonts(3, 239, 1) = 0 : Fonts(3, 239, 2) = 30 : Fonts(3, 239, 3) = 18 : Fonts(3, 239, 4) = 18 : Fonts(3, 239, 5) = 18 : Fonts(3, 239, 6) = 18 : Fonts(3, 239, 7) = 0 '239 
        ' Second copy of entry 112.
        Fonts(3, 240, 0) = 0 : Fonts(3, 240, 1) = 22 : Fonts(3, 240, 2) = 25 : Fonts(3, 240, 3) = 25 : Fonts(3, 240, 4) = 22 : Fonts(3, 240, 5) = 16 : Fonts(3, 240, 6) = 16 : Fonts(3, 240, 7) = 0 '240 
        ' Second copy of entry 99.
        Fonts(3, 241, 0) = 0 : Fonts(3, 241, 1) = 0 : Fonts(3, 241, 2) = 14 : Fonts(3, 241, 3) = 17 : Fonts(3, 241, 4) = 16 : Fonts(3, 241, 5) = 17 : Fonts(3, 241, 6) = 14 : Fonts(3, 241, 7) = 0 '241 
        Fonts(3, 242, 0) = 0 : Fonts(3, 242, 1) = 0 : Fonts(3, 242, 2) = 31 : Fonts(3, 242, 3) = 4 : Fonts(3, 242, 4) = 4 : Fonts(3, 242, 5) = 4 : Fonts(3, 242, 6) = 4 : Fonts(3, 242, 7) = 0 '242 
        ' Shares slots 3-6 with entry 211.
        Fonts(3, 243, 0) = 0 : Fonts(3, 243, 1) = 0 : Fonts(3, 243, 2) = 17 : Fonts(3, 243, 3) = 10 : Fonts(3, 243, 4) = 4 : Fonts(3, 243, 5) = 8 : Fonts(3, 243, 6) = 16 : Fonts(3, 243, 7) = 0 '243 
        Fonts(3, 244, 0) = 0 : Fonts(3, 244, 1) = 0 : Fonts(3, 244, 2) = 14 : Fonts(3, 244, 3) = 21 : Fonts(3, 244, 4) = 21 : Fonts(3, 244, 5) = 14 : Fonts(3, 244, 6) = 4 : Fonts(3, 244, 7) = 0 '244 
        ' Second copy of entry 120.
        Fonts(3, 245, 0) = 0 : Fonts(3, 245, 1) = 0 : Fonts(3, 245, 2) = 17 : Fonts(3, 245, 3) = 10 : Fonts(3, 245, 4) = 4 : Fonts(3, 245, 5) = 10 : Fonts(3, 245, 6) = 17 : Fonts(3, 245, 7) = 0 '245 
        ' Entry 246 becomes nonzero from slot 1 (26) and ends 15, 1 in slots 5-6, the same two
        ' values entry 247 ends with.
        Fonts(3, 246, 0) = 0 : Fonts(3, 246, 1) = 26 : Fonts(3, 246, 2) = 10 : Fonts(3, 246, 3) = 10 : Fonts(3, 246, 4) = 10 : Fonts(3, 246, 5) = 15 : Fonts(3, 246, 6) = 1 : Fonts(3, 246, 7) = 0 '246 
        Fonts(3, 247, 0) = 0 : Fonts(3, 247, 1) = 0 : Fonts(3, 247, 2) = 17 : Fonts(3, 247, 3) = 17 : Fonts(3, 247, 4) = 17 : Fonts(3, 247, 5) = 15 : Fonts(3, 247, 6) = 1 : Fonts(3, 247, 7) = 0 '247 
        Fonts(3, 248, 0) = 0 : Fonts(3, 248, 1) = 0 : Fonts(3, 248, 2) = 21 : Fonts(3, 248, 3) = 21 : Fonts(3, 248, 4) = 21 : Fonts(3, 248, 5) = 21 : Fonts(3, 248, 6) = 31 : Fonts(3, 248, 7) = 0 '248 
        Fonts(3, 249, 0) = 0 : Fonts(3, 249, 1) = 21 : Fonts(3, 249, 2) = 21 : Fonts(3, 249, 3) = 21 : Fonts(3, 249, 4) = 21 : Fonts(3, 249, 5) = 31 : Fonts(3, 249, 6) = 1 : Fonts(3, 249, 7) = 0 '249 
        Fonts(3, 250, 0) = 0 : Fonts(3, 250, 1) = 0 : Fonts(3, 250, 2) = 28 : Fonts(3, 250, 3) = 4 : Fonts(3, 250, 4) = 6 : Fonts(3, 250, 5) = 5 : Fonts(3, 250, 6) = 6 : Fonts(3, 250, 7) = 0 '250 
        Fonts(3, 251, 0) = 0 : Fonts(3, 251, 1) = 0 : Fonts(3, 251, 2) = 17 : Fonts(3, 251, 3) = 17 : Fonts(3, 251, 4) = 25 : Fonts(3, 251, 5) = 21 : Fonts(3, 251, 6) = 25 : Fonts(3, 251, 7) = 0 '251 
        Fonts(3, 252, 0) = 0 : Fonts(3, 252, 1) = 0 : Fonts(3, 252, 2) = 16 : Fonts(3, 252, 3) = 16 : Fonts(3, 252, 4) = 30 : Fonts(3, 252, 5) = 17 : Fonts(3, 252, 6) = 30 : Fonts(3, 252, 7) = 0 '252 
        Fonts(3, 253, 0) = 0 : Fonts(3, 253, 1) = 0 : Fonts(3, 253, 2) = 14 : Fonts(3, 253, 3) = 1 : Fonts(3, 253, 4) = 7 : Fonts(3, 253, 5) = 1 : Fonts(3, 253, 6) = 14 : Fonts(3, 253, 7) = 0 '253 
        Fonts(3, 254, 0) = 0 : Fonts(3, 254, 1) = 0 : Fonts(3, 254, 2) = 18 : Fonts(3, 254, 3) = 21 : Fonts(3, 254, 4) = 29 : Fonts(3, 254, 5) = 21 : Fonts(3, 254, 6) = 18 : Fonts(3, 254, 7) = 0 '254 
        ' Entry 255 is the last row written; once it is set, every cell Fonts(3, 0..255, 0..7) has
        ' been assigned. Its slots 4-6 (15, 5, 9) match slots 3-5 of entry 223.
        Fonts(3, 255, 0) = 0 : Fonts(3, 255, 1) = 0 : Fonts(3, 255, 2) = 15 : Fonts(3, 255, 3) = 17 : Fonts(3, 255, 4) = 15 : Fonts(3, 255, 5) = 5 : Fonts(3, 255, 6) = 9 : Fonts(3, 255, 7) = 0 '255 
        End Sub
#End Region 'fonts
End Module
