-- The rows a fresh database starts with: activities, and clubs grouped by category (each
-- category's rows together, in id order, as the club tree is read).
INSERT INTO lkuSkill (Skill) VALUES ('Full Swing'), ('Chipping'), ('Putting');
INSERT INTO lkuItem (Item, Club, ItemSeqNbr) VALUES ('Woods', 'Driver', 1000), ('Woods', '3 Wood', 1000),
  ('Irons', '5 Iron', 2000), ('Irons', '7 Iron', 2000), ('Irons', '9 Iron', 2000),
  ('Wedges', 'Pitching Wedge', 3000), ('Wedges', 'Sand Wedge', 3000);
