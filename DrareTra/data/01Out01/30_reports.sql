-- The report pages (read by the C1Report stand-in through Reports.xml). Each tbl08Page<PageID><SN>
-- table (SN: tbl00Lookup Index 15) holds a TypeID 2 row, the template: one column a line, with
-- the VarIDs of tbl08rptLookup between Chr(165) marks; modOutput.UpdateTable writes the merged
-- text into the TypeID 1 row. Pages with a table of values have head and foot lines around it.

CREATE TABLE tbl08Page00Cover (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT, var15 TEXT, var16 TEXT, var17 TEXT, var18 TEXT, var19 TEXT);
INSERT INTO tbl08Page00Cover (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14, var15, var16, var17, var18, var19) VALUES (2,
  'LIFE INSURANCE ILLUSTRATION',
  '¥100¥',
  '',
  'Prepared for:   ¥102¥',
  'Date prepared:  ¥101¥',
  '',
  'Prepared by:    ¥103¥',
  '                ¥104¥',
  '                ¥105¥',
  '                ¥106¥',
  '                ¥107¥',
  '',
  'Council:        ¥108¥',
  'Located at:     ¥109¥',
  '',
  'This is an illustration, not a contract. The pages that follow explain the guaranteed and',
  'non-guaranteed values shown.',
  '',
  'Form ¥110¥');
INSERT INTO tbl08Page00Cover (TypeID) VALUES (1);
CREATE TABLE tbl08Page00Annuity AS SELECT * FROM tbl08Page00Cover;
UPDATE tbl08Page00Annuity SET var01 = 'ANNUITY ILLUSTRATION' WHERE TypeID = 2;
CREATE TABLE tbl08Page00CoverGB AS SELECT * FROM tbl08Page00Cover;
CREATE TABLE tbl08Page00CoverFS (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT, var15 TEXT, var16 TEXT, var17 TEXT, var18 TEXT);
INSERT INTO tbl08Page00CoverFS (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14, var15, var16, var17, var18) VALUES (2,
  'LIFE INSURANCE ILLUSTRATION',
  '¥110¥',
  '',
  'Prepared for:   ¥101¥',
  'Date prepared:  ¥100¥',
  '',
  'Prepared by:    ¥102¥',
  '                ¥104¥',
  '                ¥105¥',
  '                ¥106¥',
  '                ¥107¥',
  '',
  'Council:        ¥103¥',
  'Located at:     ¥108¥',
  '',
  'This is an illustration, not a contract. The pages that follow explain the values shown.',
  '',
  'Form ¥109¥');
INSERT INTO tbl08Page00CoverFS (TypeID) VALUES (1);
CREATE TABLE tbl08Page00CoverFE AS SELECT * FROM tbl08Page00Cover;
CREATE TABLE tbl08Page01Trad (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT, var15 TEXT, var16 TEXT);
INSERT INTO tbl08Page01Trad (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14, var15, var16) VALUES (2,
  '¥100¥',
  'EXPLANATION OF THE ILLUSTRATION                                              Page ¥112¥ of ¥113¥',
  '',
  'Insured:         ¥102¥',
  'Issue age:       ¥103¥   ¥104¥   ¥108¥',
  'Date prepared:   ¥107¥',
  '',
  'Face amount:     ¥105¥',
  'Riders:          ¥106¥',
  'Total premium:   ¥110¥ ¥109¥, payable ¥114¥',
  '',
  'This illustration shows how the certificate may perform. Guaranteed values are the values',
  'stated in the certificate. Dividends are not guaranteed: they are shown on the current',
  'dividend scale, which may change, so actual results may be higher or lower.',
  '',
  'Form ¥111¥');
INSERT INTO tbl08Page01Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page02Trad (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT);
INSERT INTO tbl08Page02Trad (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13) VALUES (2,
  '¥100¥',
  'DEFINITIONS                                                                  Page ¥104¥ of ¥105¥',
  'Insured: ¥101¥        Date prepared: ¥102¥',
  '',
  'Guaranteed Outlay: the premium paid in the year, for all payments of the year.',
  'Guaranteed Death Benefit: the amount payable at death under the certificate guarantees.',
  'Guaranteed Net Cash Value: the amount payable on surrender under the guarantees.',
  'Cash Dividend: the non-guaranteed dividend paid in cash in the year.',
  'Dividend Accumulation: dividends left on deposit, credited with interest.',
  'Paid-Up Additions: dividends used to buy additional paid-up insurance.',
  'Non-Guaranteed Death Benefit and Net Cash Value: values on the current dividend scale.',
  '',
  'Form ¥103¥');
INSERT INTO tbl08Page02Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page03Trad (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT);
INSERT INTO tbl08Page03Trad (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14) VALUES (2,
  '¥114¥',
  'PREMIUMS                                                                     Page ¥118¥ of ¥119¥',
  'Insured: ¥115¥   Issue age ¥122¥   ¥123¥   Date prepared: ¥116¥',
  'Face amount: ¥121¥        Premium mode: ¥120¥',
  '',
  '¥100¥   ¥107¥',
  '¥101¥   ¥108¥',
  '¥102¥   ¥109¥',
  '¥103¥   ¥110¥',
  '¥104¥   ¥111¥',
  '¥105¥   ¥112¥',
  'Total premium   ¥113¥',
  '',
  'Form ¥117¥');
INSERT INTO tbl08Page03Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page04Trad (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT);
INSERT INTO tbl08Page04Trad (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09) VALUES (2,
  '¥100¥',
  'DIVIDENDS                                                                    Page ¥104¥ of ¥105¥',
  'Insured: ¥101¥        Date prepared: ¥102¥',
  '',
  'Dividends are not guaranteed. They are set each year from the experience of the issuer. The',
  'detail and summary pages show them on the current dividend scale.',
  'Dividends left to accumulate are credited with interest at ¥106¥ a year (not guaranteed).',
  '',
  'Form ¥103¥');
INSERT INTO tbl08Page04Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page05Trad (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varHead07 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT);
INSERT INTO tbl08Page05Trad (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varHead07, varFoot01, varFoot02, varFoot03) VALUES (2,
  '¥100¥',
  'DETAILED VALUES                                                              Page ¥103¥ of ¥110¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥104¥',
  'Base premium: ¥108¥ ¥112¥   Dividend option: ¥107¥   Accumulation rate: ¥111¥',
  '',
  '                      ---------- Guaranteed ----------  ------------------- Non-Guaranteed --------------------',
  '  Year  Age     Outlay  Death Ben     Net CV  Cash Div Div Accum    Net CV       PUA  Death Ben    Net CV',
  '',
  'Rates valid until ¥109¥. Non-guaranteed values are on the current dividend scale.',
  'Form ¥102¥');
INSERT INTO tbl08Page05Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page06Trad (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT, varFoot04 TEXT, varFoot05 TEXT);
INSERT INTO tbl08Page06Trad (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varFoot01, varFoot02, varFoot03, varFoot04, varFoot05) VALUES (2,
  '¥105¥',
  'SUMMARY OF VALUES                                                            Page ¥108¥ of ¥115¥',
  'Insured: ¥106¥   Issue age ¥110¥   ¥111¥   ¥109¥',
  'Base premium: ¥113¥ ¥116¥   Dividend option: ¥112¥',
  '',
  '               Year 5     Year 10     Year 20      Age 70',
  '',
  'G guaranteed, C current dividend scale, M midpoint of guaranteed and current.',
  '1 cash value (G) or cash dividends, 2 death benefit (G) or net cash value, 3 death benefit',
  'with accumulations, 4 net cash value and 5 death benefit with paid-up additions.',
  'Rates valid until ¥114¥.   Form ¥107¥');
INSERT INTO tbl08Page06Trad (TypeID) VALUES (1);
CREATE TABLE tbl08Page01Term (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT, var15 TEXT);
INSERT INTO tbl08Page01Term (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14, var15) VALUES (2,
  '¥100¥',
  'EXPLANATION OF THE ILLUSTRATION                                              Page ¥112¥ of ¥113¥',
  '',
  'Insured:         ¥102¥',
  'Issue age:       ¥103¥   ¥104¥   ¥108¥',
  'Date prepared:   ¥107¥',
  '',
  'Face amount:     ¥105¥',
  'Riders:          ¥106¥',
  'Total premium:   ¥110¥ ¥109¥, payable ¥114¥',
  '',
  'This illustration shows the premiums and death benefit of the term certificate. Term',
  'insurance builds no cash value. The premiums shown are those stated in the certificate.',
  '',
  'Form ¥111¥');
INSERT INTO tbl08Page01Term (TypeID) VALUES (1);
CREATE TABLE tbl08Page02Term (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT);
INSERT INTO tbl08Page02Term (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10) VALUES (2,
  '¥100¥',
  'DEFINITIONS                                                                  Page ¥104¥ of ¥105¥',
  'Insured: ¥101¥        Date prepared: ¥102¥',
  '',
  'Guaranteed Outlay: the base premium paid in the year, for all payments of the year.',
  'ADB Outlay: the premium for the Accidental Death Benefit rider, when chosen.',
  'Waiver Outlay: the premium for the Waiver of Premium rider, when chosen.',
  'Guaranteed Death Benefit: the amount payable at death while the certificate is in force.',
  '',
  'Form ¥103¥');
INSERT INTO tbl08Page02Term (TypeID) VALUES (1);
CREATE TABLE tbl08Page03Term (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT);
INSERT INTO tbl08Page03Term (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13) VALUES (2,
  '¥112¥',
  'PREMIUMS                                                                     Page ¥116¥ of ¥117¥',
  'Insured: ¥113¥   Issue age ¥120¥   ¥121¥   Date prepared: ¥114¥',
  'Face amount: ¥119¥        Premium mode: ¥118¥',
  '',
  '¥100¥   ¥106¥',
  '¥101¥   ¥107¥',
  '¥102¥   ¥108¥',
  '¥103¥   ¥109¥',
  '¥104¥   ¥110¥',
  'Total premium   ¥111¥',
  '',
  'Form ¥115¥');
INSERT INTO tbl08Page03Term (TypeID) VALUES (1);
CREATE TABLE tbl08Page05Term (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT);
INSERT INTO tbl08Page05Term (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varFoot01, varFoot02, varFoot03) VALUES (2,
  '¥100¥',
  'DETAILED VALUES                                                              Page ¥104¥ of ¥111¥',
  'Insured: ¥101¥   Issue age ¥106¥   ¥107¥   ¥108¥   ¥105¥',
  'Base premium: ¥109¥ ¥113¥   Coverage to age ¥112¥   Date prepared: ¥102¥',
  '',
  '  Year  Age      Outlay  ADB Outlay   WP Outlay   Death Ben',
  '',
  'Outlays are for all payments of the year. Rates valid until ¥110¥.',
  'Form ¥103¥');
INSERT INTO tbl08Page05Term (TypeID) VALUES (1);
CREATE TABLE tbl08Page06Term (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT);
INSERT INTO tbl08Page06Term (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varFoot01, varFoot02, varFoot03) VALUES (2,
  '¥100¥',
  'SUMMARY OF VALUES                                                            Page ¥103¥ of ¥109¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥112¥   ¥104¥',
  'Base premium: ¥107¥ ¥113¥   Premiums payable to age ¥110¥',
  '',
  '           Year 5     Year 10     Year 20      Age 65',
  '',
  '1 premium, 2 ADB premium, 3 waiver premium, 4 death benefit.',
  'Rates valid until ¥108¥.   Form ¥102¥');
INSERT INTO tbl08Page06Term (TypeID) VALUES (1);
CREATE TABLE tbl08Page01Annuity (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varHead07 TEXT, varHead08 TEXT, varHead09 TEXT, varHead10 TEXT, varHead11 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT, varFoot04 TEXT, varFoot05 TEXT);
INSERT INTO tbl08Page01Annuity (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varHead07, varHead08, varHead09, varHead10, varHead11, varFoot01, varFoot02, varFoot03, varFoot04, varFoot05) VALUES (2,
  '¥117¥',
  'EXPLANATION OF THE ILLUSTRATION',
  'Annuitant: ¥100¥   Age ¥105¥   ¥104¥   Date prepared: ¥101¥',
  'Initial premium: ¥106¥   ¥125¥ ¥107¥   Membership dues: ¥108¥',
  'Maturity date: ¥115¥ (age ¥116¥)',
  'Current interest rate: ¥118¥   Renewal rate: ¥128¥   Guaranteed rate: ¥119¥',
  '¥121¥',
  '¥122¥',
  '',
  '                                   ------ Guaranteed ------  ---- Non-Guaranteed ----',
  '  Year  Age     Premium      Account    Surrender      Account    Surrender',
  '',
  'Income at maturity (10-year payout): guaranteed ¥123¥, non-guaranteed ¥124¥.',
  'Yield at 10 years: ¥126¥   Current yield: ¥127¥',
  'Prepared by ¥109¥, ¥110¥ ¥111¥ ¥112¥ ¥113¥   Council: ¥102¥, ¥103¥',
  'Form ¥114¥');
INSERT INTO tbl08Page01Annuity (TypeID) VALUES (1);
CREATE TABLE tbl08Page02Annuity (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT);
INSERT INTO tbl08Page02Annuity (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11) VALUES (2,
  '¥111¥',
  'DEFINITIONS',
  'Annuitant: ¥100¥',
  '',
  'Account Value: the premiums paid, credited with interest.',
  'Surrender Value: the account value less the surrender charge.',
  'Surrender charge by contract year: 1: ¥102¥  2: ¥103¥  3: ¥104¥  4: ¥105¥  5: ¥106¥  6: ¥107¥',
  'Guaranteed interest rate: ¥108¥. Current rate: ¥109¥ in the first year, ¥112¥ on renewal.',
  'Non-guaranteed values use the current rate of ¥110¥, which is not guaranteed.',
  '',
  'Form ¥101¥');
INSERT INTO tbl08Page02Annuity (TypeID) VALUES (1);
CREATE TABLE tbl08Page01GB (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT, var12 TEXT, var13 TEXT, var14 TEXT, var15 TEXT, var16 TEXT, var17 TEXT);
INSERT INTO tbl08Page01GB (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11, var12, var13, var14, var15, var16, var17) VALUES (2,
  '¥100¥',
  'EXPLANATION OF THE ILLUSTRATION                                              Page ¥112¥ of ¥113¥',
  '',
  'Insured:         ¥102¥',
  'Issue age:       ¥103¥   ¥104¥   ¥108¥',
  'Date prepared:   ¥107¥',
  '',
  'Face amount:     ¥105¥',
  'Riders:          ¥106¥',
  'Total premium:   ¥110¥ ¥109¥, payable ¥114¥',
  '',
  'Graded death benefit: ¥115¥',
  '¥116¥',
  'The full Ultimate Face Amount applies from the ¥117¥ certificate year. Dividends are not',
  'guaranteed and may be higher or lower than shown.',
  '',
  'Form ¥111¥');
INSERT INTO tbl08Page01GB (TypeID) VALUES (1);
CREATE TABLE tbl08Page02GB AS SELECT * FROM tbl08Page02Trad;
CREATE TABLE tbl08Page03GB AS SELECT * FROM tbl08Page03Trad;
CREATE TABLE tbl08Page05GB AS SELECT * FROM tbl08Page05Trad;
CREATE TABLE tbl08Page06GB (TypeID INTEGER, varHead01 TEXT, varHead02 TEXT, varHead03 TEXT, varHead04 TEXT, varHead05 TEXT, varHead06 TEXT, varFoot01 TEXT, varFoot02 TEXT, varFoot03 TEXT, varFoot04 TEXT, varFoot05 TEXT, varFoot06 TEXT);
INSERT INTO tbl08Page06GB (TypeID, varHead01, varHead02, varHead03, varHead04, varHead05, varHead06, varFoot01, varFoot02, varFoot03, varFoot04, varFoot05, varFoot06) VALUES (2,
  '¥105¥',
  'SUMMARY OF VALUES                                                            Page ¥108¥ of ¥115¥',
  'Insured: ¥106¥   Issue age ¥110¥   ¥111¥   ¥109¥',
  'Base premium: ¥113¥ ¥116¥   Dividend option: ¥112¥',
  '',
  '               Year 5     Year 10     Year 20      Age 70',
  '',
  'G guaranteed, C current dividend scale, M midpoint of guaranteed and current.',
  '1 cash value (G) or cash dividends, 2 death benefit (G) or net cash value, 3 death benefit',
  'with accumulations, 4 net cash value and 5 death benefit with paid-up additions.',
  'The death benefit is graded during the first ¥117¥ certificate years.',
  'Rates valid until ¥114¥.   Form ¥107¥');
INSERT INTO tbl08Page06GB (TypeID) VALUES (1);
CREATE TABLE tbl08Page01FE AS SELECT * FROM tbl08Page01Trad;
CREATE TABLE tbl08Page02FE AS SELECT * FROM tbl08Page02Trad;
CREATE TABLE tbl08Page03FE AS SELECT * FROM tbl08Page03Trad;
CREATE TABLE tbl08Page04FE AS SELECT * FROM tbl08Page04Trad;
CREATE TABLE tbl08Page05FE AS SELECT * FROM tbl08Page05Trad;
CREATE TABLE tbl08Page06FE AS SELECT * FROM tbl08Page06Trad;
CREATE TABLE tbl08Page01T25 (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT);
INSERT INTO tbl08Page01T25 (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10) VALUES (2,
  '¥115¥',
  'EXPLANATION OF THE ILLUSTRATION',
  'Insured: ¥100¥   Issue age ¥101¥   ¥102¥   ¥111¥',
  'Date prepared: ¥104¥',
  '',
  'Premium: ¥106¥ ¥105¥',
  'Death benefit: ¥107¥',
  'Coverage continues to age ¥112¥; premiums are payable to age ¥113¥.',
  '',
  'Form ¥114¥');
INSERT INTO tbl08Page01T25 (TypeID) VALUES (1);
CREATE TABLE tbl08Page02T25 (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT, var09 TEXT, var10 TEXT, var11 TEXT);
INSERT INTO tbl08Page02T25 (TypeID, var01, var02, var03, var04, var05, var06, var07, var08, var09, var10, var11) VALUES (2,
  '¥108¥',
  'PREMIUMS AND DEFINITIONS',
  'Insured: ¥100¥   Date prepared: ¥101¥',
  '',
  'Base premium:     ¥103¥',
  'Membership dues:  ¥104¥',
  'Total premium:    ¥105¥   Mode: ¥106¥',
  '',
  'Premium: the amount due at each payment for the ¥109¥ coverage, including membership dues.',
  '',
  'Form ¥107¥');
INSERT INTO tbl08Page02T25 (TypeID) VALUES (1);
CREATE TABLE tbl08Page01SPWL AS SELECT * FROM tbl08Page01Trad;
CREATE TABLE tbl08Page02SPWL AS SELECT * FROM tbl08Page02Trad;
CREATE TABLE tbl08Page03SPWL AS SELECT * FROM tbl08Page03Trad;
CREATE TABLE tbl08Page04SPWL AS SELECT * FROM tbl08Page04Trad;
CREATE TABLE tbl08Page05SPWL AS SELECT * FROM tbl08Page05Trad;
CREATE TABLE tbl08Page06SPWL AS SELECT * FROM tbl08Page06Trad;
CREATE TABLE tbl08Page01Rider (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT);
INSERT INTO tbl08Page01Rider (TypeID, var01, var02, var03, var04, var05, var06, var07, var08) VALUES (2,
  '¥100¥ - ACCIDENTAL DEATH BENEFIT RIDER                                       Page ¥103¥ of ¥109¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥104¥',
  '',
  'ADB amount: ¥107¥',
  'First-year rider premium: ¥108¥',
  'The rider pays an additional death benefit when death results from an accident.',
  '',
  'Form ¥102¥');
INSERT INTO tbl08Page01Rider (TypeID) VALUES (1);
CREATE TABLE tbl08Page02Rider (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT);
INSERT INTO tbl08Page02Rider (TypeID, var01, var02, var03, var04, var05, var06, var07) VALUES (2,
  '¥100¥ - WAIVER OF PREMIUM RIDER                                              Page ¥103¥ of ¥108¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥104¥',
  '',
  'First-year rider premium: ¥107¥',
  'The rider waives the premiums while the insured is disabled, as the rider describes.',
  '',
  'Form ¥102¥');
INSERT INTO tbl08Page02Rider (TypeID) VALUES (1);
CREATE TABLE tbl08Page03Rider (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT);
INSERT INTO tbl08Page03Rider (TypeID, var01, var02, var03, var04, var05, var06, var07) VALUES (2,
  '¥100¥ - GUARANTEED INSURABILITY RIDER                                        Page ¥103¥ of ¥108¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥104¥',
  '',
  'First-year rider premium: ¥107¥',
  'The rider lets the insured buy more insurance on set dates without evidence of insurability.',
  '',
  'Form ¥102¥');
INSERT INTO tbl08Page03Rider (TypeID) VALUES (1);
CREATE TABLE tbl08Page04Rider (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT);
INSERT INTO tbl08Page04Rider (TypeID, var01, var02, var03, var04, var05, var06, var07, var08) VALUES (2,
  '¥100¥ - PAYOR BENEFIT RIDER                                                  Page ¥103¥ of ¥108¥',
  'Insured: ¥101¥   Issue age ¥105¥   ¥106¥   ¥104¥',
  '',
  'Payor age: ¥109¥',
  'First-year rider premium: ¥107¥',
  'The rider waives the premiums on the death or disability of the payor, as the rider describes.',
  '',
  'Form ¥102¥');
INSERT INTO tbl08Page04Rider (TypeID) VALUES (1);
CREATE TABLE tbl08Page05Rider (TypeID INTEGER, var01 TEXT, var02 TEXT, var03 TEXT, var04 TEXT, var05 TEXT, var06 TEXT, var07 TEXT, var08 TEXT);
INSERT INTO tbl08Page05Rider (TypeID, var01, var02, var03, var04, var05, var06, var07, var08) VALUES (2,
  '¥100¥ - ¥110¥                                                                Page ¥103¥ of ¥109¥',
  'Insured: ¥101¥   Premium mode: ¥104¥',
  '',
  'Units: ¥106¥   Children covered: ¥107¥',
  'First-year rider premium: ¥108¥',
  'The rider insures each covered child to age 25.',
  '',
  'Form ¥102¥');
INSERT INTO tbl08Page05Rider (TypeID) VALUES (1);

-- tbl08rptLookup: a row for each report type, page and VarID that modOutput's Page0Var..Page11Var
-- write (VarIDs 100 up to the last one the page writes); LookupVar fills Value, formatted by Format.
INSERT INTO tbl08rptLookup (ReportType, PageID, VarID, Value, Format, UCase, LCase)
WITH RECURSIVE pages (ReportType, PageID, LastVarID) AS (VALUES
  (0, 0, 110),
  (3, 0, 110),
  (6, 0, 110),
  (7, 0, 110),
  (9, 0, 110),
  (1, 1, 114),
  (1, 2, 105),
  (1, 3, 123),
  (1, 4, 106),
  (1, 5, 112),
  (1, 6, 116),
  (2, 1, 114),
  (2, 2, 105),
  (2, 3, 123),
  (2, 5, 113),
  (2, 6, 113),
  (3, 1, 128),
  (3, 2, 112),
  (4, 1, 117),
  (4, 2, 105),
  (4, 3, 123),
  (4, 5, 112),
  (4, 6, 118),
  (10, 1, 114),
  (10, 2, 105),
  (10, 3, 123),
  (10, 4, 106),
  (10, 5, 112),
  (10, 6, 116),
  (11, 1, 115),
  (11, 2, 109),
  (12, 1, 114),
  (12, 2, 105),
  (12, 3, 123),
  (12, 4, 106),
  (12, 5, 112),
  (12, 6, 116),
  (5, 1, 109),
  (5, 2, 108),
  (5, 3, 108),
  (5, 4, 109),
  (5, 5, 110)),
ids (VarID) AS (SELECT 100 UNION ALL SELECT VarID + 1 FROM ids WHERE VarID < 130)
SELECT ReportType, PageID, VarID, '', '', 0, 0 FROM pages, ids WHERE VarID <= LastVarID;
UPDATE tbl08rptLookup SET Format = 'Short Date' WHERE (ReportType, PageID, VarID) IN (VALUES
  (0, 0, 101), (3, 0, 101), (6, 0, 101), (7, 0, 100), (9, 0, 101), (1, 1, 107), (1, 2, 102), (1, 3, 116),
  (1, 4, 102), (1, 5, 109), (1, 6, 114), (2, 1, 107), (2, 2, 102), (2, 3, 114), (2, 5, 102), (2, 5, 110),
  (2, 6, 108), (3, 1, 101), (3, 1, 115), (4, 1, 107), (4, 2, 102), (4, 3, 116), (4, 5, 109), (4, 6, 114),
  (10, 1, 107), (10, 2, 102), (10, 3, 116), (10, 4, 102), (10, 5, 109), (10, 6, 114), (11, 1, 104), (11, 2, 101),
  (12, 1, 107), (12, 2, 102), (12, 3, 116), (12, 4, 102), (12, 5, 109), (12, 6, 114));
UPDATE tbl08rptLookup SET Format = '#,##0' WHERE (ReportType, PageID, VarID) IN (VALUES
  (1, 1, 105), (1, 3, 121), (2, 1, 105), (2, 3, 119), (4, 1, 105), (4, 3, 121), (10, 1, 105), (10, 3, 121),
  (11, 1, 107), (12, 1, 105), (12, 3, 121), (5, 1, 107));
UPDATE tbl08rptLookup SET Format = 'Currency' WHERE (ReportType, PageID, VarID) IN (VALUES
  (1, 1, 110), (1, 3, 107), (1, 3, 108), (1, 3, 109), (1, 3, 110), (1, 3, 111), (1, 3, 112), (1, 3, 113),
  (1, 5, 108), (1, 6, 113), (2, 1, 110), (2, 3, 106), (2, 3, 107), (2, 3, 108), (2, 3, 109), (2, 3, 110),
  (2, 3, 111), (2, 5, 109), (2, 6, 107), (3, 1, 106), (3, 1, 107), (3, 1, 108), (3, 1, 123), (3, 1, 124),
  (4, 1, 110), (4, 3, 107), (4, 3, 108), (4, 3, 109), (4, 3, 110), (4, 3, 111), (4, 3, 112), (4, 3, 113),
  (4, 5, 108), (4, 6, 113), (10, 1, 110), (10, 3, 107), (10, 3, 108), (10, 3, 109), (10, 3, 110), (10, 3, 111),
  (10, 3, 112), (10, 3, 113), (10, 5, 108), (10, 6, 113), (11, 1, 106), (11, 2, 103), (11, 2, 104), (11, 2, 105),
  (12, 1, 110), (12, 3, 107), (12, 3, 108), (12, 3, 109), (12, 3, 110), (12, 3, 111), (12, 3, 112), (12, 3, 113),
  (12, 5, 108), (12, 6, 113), (5, 1, 108), (5, 2, 107), (5, 3, 107), (5, 4, 107), (5, 5, 108));
UPDATE tbl08rptLookup SET Format = 'Percent' WHERE (ReportType, PageID, VarID) IN (VALUES
  (1, 4, 106), (1, 5, 111), (3, 1, 118), (3, 1, 119), (3, 1, 126), (3, 1, 127), (3, 1, 128), (3, 2, 102),
  (3, 2, 103), (3, 2, 104), (3, 2, 105), (3, 2, 106), (3, 2, 107), (3, 2, 108), (3, 2, 109), (3, 2, 110),
  (3, 2, 112), (4, 5, 111), (10, 4, 106), (10, 5, 111), (12, 4, 106), (12, 5, 111));
