' Fills the shared contenuto array with one English learning-objective string per slot, from index
' 1 to 60, each written as a topic, a dash and then the skill. Index 0 is never written here, so
' it keeps whatever the array held before. inizializza calls definisci_contenuto after
' prep_testo.prep_testi. The numbering covers the same 1 to 60 range that ritorno dispatches to
' the Lesson modules.
Partial Module entrata
    ''' <summary>
    ''' Every assignment uses a fixed index, so contenuto must already have an upper bound of at
    ''' least 60. Otherwise the first out-of-range write throws an IndexOutOfRangeException and the
    ''' later slots stay unset. Calling the Sub again just overwrites the same sixty strings.
    ''' </summary>
    Sub definisci_contenuto()
        ' The part before " - " groups the entries by subject and the part after it names the
        ' single objective. Slots 1 and 2 share the topic but differ in the objective.
        contenuto(1) = "Fractions and decimal numbers - Represent decimal fractions and decimal numbers."
        contenuto(2) = "Fractions and decimal numbers - Convert decimal fractions into decimal numbers and vice versa."
        contenuto(3) = "Divisions - Understand the concept of division."
        contenuto(4) = "Divisions - Recognize division as the inverse operation of multiplication."
        ' The topic part uses straight apostrophes and the objective part uses curly quotes, so
        ' the two spellings of 'and' and 'or' are not equal as strings.
        contenuto(5) = "Logical connectives 'and' 'or' - Use the logical connectives ‘and’ and ‘or’ correctly."
        ' Slots 9 and 10 hold identical text, so the text alone cannot tell these indices apart.
        ' The same holds for 6–7, 16–17, 26–27, 31–33, 46–47 and 56–57. It also holds for the
        ' non-adjacent pairs 4–34, 18–58 and 28–38.
        contenuto(6) = "Word problems - Solve problems involving expense, revenue, and profit."
        contenuto(7) = "Word problems - Solve problems involving expense, revenue, and profit."
        contenuto(8) = "Times tables - Memorize the 8 and 9 times tables."
        contenuto(9) = "Triangles - Classify triangles based on sides and angles."
        contenuto(10) = "Triangles - Classify triangles based on sides and angles."
        contenuto(11) = "Divisions - Perform division by 10 with whole or decimal numbers."
        contenuto(12) = "Divisions - Understand the distributive property of division."
        contenuto(13) = "Divisions - Understand the invariant property of division; divide whole or decimal numbers by 100."
        contenuto(14) = "Numbers - Represent numbers up to one million using an abacus."
        contenuto(15) = "Cartesian graph - Interpret and draw a Cartesian graph."
        contenuto(16) = "Word problems - Solve problems involving perimeter calculations."
        contenuto(17) = "Word problems - Solve problems involving perimeter calculations."
        contenuto(18) = "Times tables - Memorize the 6, 7, 8, and 9 times tables."
        contenuto(19) = "Weight measurements - Perform conversions between units of weight."
        contenuto(20) = "Surfaces - Understand extension, equal extension, and area."
        contenuto(21) = "Numbers - Read, write, and decompose whole numbers up to one million."
        contenuto(22) = "Additions/subtractions - Recognize addition and subtraction as inverse operations."
        contenuto(23) = "Additions - Recognize zero as the neutral element of addition."
        contenuto(24) = "Calculation - Apply the distributive property of multiplication in mental calculation."
        contenuto(25) = "Sets - Represent disjoint and overlapping sets using Venn diagrams."
        ' Entries such as "three‑step" and "2‑digit" use a typographic hyphen rather than the
        ' ASCII '-', so a search or comparison with a plain hyphen will not match those words.
        contenuto(26) = "Word problems - Solve three‑step problems involving net weight, gross weight, and tare."
        contenuto(27) = "Word problems - Solve three‑step problems involving net weight, gross weight, and tare."
        contenuto(28) = "Calculation - Perform multiplications with 2‑digit numbers in the multiplicand."
        contenuto(29) = "Surfaces - Understand the concept of surface measurement units and equivalence."
        contenuto(30) = "Symmetries - Represent a figure symmetric with respect to an axis."
        contenuto(31) = "Divisions - Perform simple divisions with two digits in the divisor."
        contenuto(32) = "Divisions - Perform simple divisions with two digits in the divisor."
        contenuto(33) = "Divisions - Perform simple divisions with two digits in the divisor."
        contenuto(34) = "Divisions - Recognize division as the inverse operation of multiplication."
        contenuto(35) = "Probability - Compare the probabilities of simple events in game situations."
        contenuto(36) = "Word problems - Solve generic three‑step problems."
        contenuto(37) = "Word problems - Solve three‑step problems involving perimeter calculations."
        contenuto(38) = "Calculation - Perform multiplications with 2‑digit numbers in the multiplicand."
        contenuto(39) = "Cartesian plane - Identify points on a grid with positive integer coordinates and perform enlargements and reductions to scale."
        contenuto(40) = "Translations and rotations - Perform translations and rotations of geometric figures in a plane."
        contenuto(41) = "Fractions - Calculate fractional quantities of natural numbers."
        contenuto(42) = "Decimal numbers - Represent decimal numbers on the number line."
        contenuto(43) = "Multiples - Identify the multiples of a number."
        contenuto(44) = "Operations - Perform divisions with two digits in the divisor."
        contenuto(45) = "Sets - Define and represent the intersection set using a diagram."
        contenuto(46) = "Word problems - Solve problems involving fractions."
        contenuto(47) = "Word problems - Solve problems involving fractions."
        contenuto(48) = "Calculation - Perform mental divisions with two digits in the divisor and a one‑digit quotient."
        contenuto(49) = "Symmetries - Recognize symmetries in a plane figure."
        contenuto(50) = "Areas - Calculate the area of a rectangle."
        contenuto(51) = "Fractions - Apply fractional calculations to length measurements."
        contenuto(52) = "Multiples - Identify the divisors of a number."
        contenuto(53) = "Operations - Perform divisions with a decimal number in the dividend."
        contenuto(54) = "Operations - Perform divisions with a decimal number in the divisor."
        contenuto(55) = "Flowcharts - Understand important graphic conventions for drawing flowcharts."
        contenuto(56) = "Word problems - Solve two‑step problems related to the area of a rectangle."
        contenuto(57) = "Word problems - Solve two‑step problems related to the area of a rectangle."
        contenuto(58) = "Times tables - Memorize the 6, 7, 8, and 9 times tables."
        contenuto(59) = "Surface measurements - Know the units of surface measurement."
        ' Slot 60 is the last one written. If the array is longer than 61 elements, the slots
        ' above 60 keep their previous contents.
        contenuto(60) = "Areas and perimeters - Calculate the area and perimeter of a rectangle."
    End Sub
End Module
