-- Builds the guidebook database (ERG2008.sdf) that the SQLCEDataStr setting names.
-- Sample data only: made-up materials, ID numbers, distances and guide texts in English (ENG),
-- French (FRA) and Spanish (SPA).

CREATE TABLE material (
    dangerous_good_id INTEGER, un_number INTEGER, guide_number_cd TEXT, dangerous_good_name_txt TEXT,
    polymerization_ind INTEGER, tih TEXT, water TEXT, chemwar TEXT, sort_order_num INTEGER, language_cd TEXT);

-- tih: 0 = toxic by inhalation, 2 = toxic and water-reactive; water: 1 = water-reactive;
-- chemwar: 3 = chemical warfare agent; un_number -1: no ID number.
INSERT INTO material (dangerous_good_id, un_number, guide_number_cd, polymerization_ind, tih, water, chemwar, language_cd, dangerous_good_name_txt) VALUES
    (1, 9001, '128', 0, NULL, NULL, NULL, 'ENG', 'Example fuel oil'),
    (1, 9001, '128', 0, NULL, NULL, NULL, 'FRA', 'Mazout exemple'),
    (1, 9001, '128', 0, NULL, NULL, NULL, 'SPA', 'Combustóleo de ejemplo'),
    (2, 9002, '125', 0, '0', NULL, NULL, 'ENG', 'Toxigas A'),
    (2, 9002, '125', 0, '0', NULL, NULL, 'FRA', 'Toxigaz A'),
    (2, 9002, '125', 0, '0', NULL, NULL, 'SPA', 'Toxigás A'),
    (3, 9003, '124', 0, '0', NULL, NULL, 'ENG', 'Toxigas B'),
    (3, 9003, '124', 0, '0', NULL, NULL, 'FRA', 'Toxigaz B'),
    (3, 9003, '124', 0, '0', NULL, NULL, 'SPA', 'Toxigás B'),
    (4, 9004, '139', 0, '2', '1', NULL, 'ENG', 'Hydroreactive powder'),
    (4, 9004, '139', 0, '2', '1', NULL, 'FRA', 'Poudre hydroréactive'),
    (4, 9004, '139', 0, '2', '1', NULL, 'SPA', 'Polvo hidrorreactivo'),
    (5, 9005, '153', 0, '0', NULL, '3', 'ENG', 'Agent X (sample nerve agent)'),
    (5, 9005, '153', 0, '0', NULL, '3', 'FRA', 'Agent X (agent neurotoxique exemple)'),
    (5, 9005, '153', 0, '0', NULL, '3', 'SPA', 'Agente X (agente nervioso de ejemplo)'),
    (6, 9006, '116', 1, NULL, NULL, NULL, 'ENG', 'Monomer sample, stabilized'),
    (6, 9006, '116', 1, NULL, NULL, NULL, 'FRA', 'Monomère exemple, stabilisé'),
    (6, 9006, '116', 1, NULL, NULL, NULL, 'SPA', 'Monómero de ejemplo, estabilizado'),
    (7, -1, '111', 0, NULL, NULL, NULL, 'ENG', 'Mixed load, unidentified cargo'),
    (7, -1, '111', 0, NULL, NULL, NULL, 'FRA', 'Chargement mixte, cargaison non identifiée'),
    (7, -1, '111', 0, NULL, NULL, NULL, 'SPA', 'Carga mixta, carga no identificada'),
    (8, 9008, '137', 0, NULL, NULL, NULL, 'ENG', 'O''Hara''s reagent'),
    (8, 9008, '137', 0, NULL, NULL, NULL, 'FRA', 'Réactif d''O''Hara'),
    (8, 9008, '137', 0, NULL, NULL, NULL, 'SPA', 'Reactivo de O''Hara');

-- Name order within each language.
UPDATE material SET sort_order_num = (SELECT COUNT(*) FROM material m WHERE m.language_cd = material.language_cd
    AND m.dangerous_good_name_txt <= material.dangerous_good_name_txt);

-- circumstance_type_cd: 0 = plain TIH, 1 = spilled in water, 2 = spilled on land, 3 = used as a weapon.
CREATE TABLE tih (
    un_number INTEGER, dangerous_good_id INTEGER, dangerous_good_name_txt TEXT, guide_number_cd TEXT,
    polymerization_ind INTEGER, circumstance_type_cd INTEGER, circumstance_type_txt TEXT,
    simetric TEXT, spdmetric TEXT, spnmetric TEXT, limetric TEXT, lpdmetric TEXT, lpnmetric TEXT,
    siimperial TEXT, siimperialunit TEXT, spdimperial TEXT, spnimperial TEXT,
    liimperial TEXT, liimperialunit TEXT, lpdimperial TEXT, lpnimperial TEXT,
    sort_order_num INTEGER, language_cd TEXT);

CREATE TEMP TABLE circumstance (circumstance_type_cd INTEGER, language_cd TEXT, circumstance_type_txt TEXT);
-- The code-0 texts are the ones the TIH panel leaves out of brackets.
INSERT INTO circumstance VALUES
    (0, 'ENG', 'at all times'), (0, 'FRA', 'en tout temps'), (0, 'SPA', 'Spanish - at all times'),
    (1, 'ENG', 'when spilled in water'), (1, 'FRA', 'déversé dans l''eau'), (1, 'SPA', 'derramado en agua'),
    (2, 'ENG', 'when spilled on land'), (2, 'FRA', 'déversé sur le sol'), (2, 'SPA', 'derramado en tierra'),
    (3, 'ENG', 'when used as a weapon'), (3, 'FRA', 'utilisé comme arme'), (3, 'SPA', 'usado como arma');

CREATE TEMP TABLE distance (dangerous_good_id INTEGER, circumstance_type_cd INTEGER, sort_order_num INTEGER,
    simetric TEXT, spdmetric TEXT, spnmetric TEXT, limetric TEXT, lpdmetric TEXT, lpnmetric TEXT,
    siimperial TEXT, siimperialunit TEXT, spdimperial TEXT, spnimperial TEXT,
    liimperial TEXT, liimperialunit TEXT, lpdimperial TEXT, lpnimperial TEXT);
INSERT INTO distance VALUES
    (2, 0, 1, '30 m', '0.1 km', '0.3 km', '150 m', '0.8 km', '2.1 km', '100', 'feet', '0.1 mi', '0.2 mi', '500', 'feet', '0.5 mi', '1.3 mi'),
    (3, 0, 2, '60 m', '0.3 km', '1.1 km', '300 m', '1.9 km', '4.8 km', '200', 'feet', '0.2 mi', '0.7 mi', '1000', 'feet', '1.2 mi', '3.0 mi'),
    (4, 1, 3, '30 m', '0.2 km', '0.9 km', '100 m', '1.0 km', '3.4 km', '100', 'feet', '0.1 mi', '0.6 mi', '300', 'feet', '0.6 mi', '2.1 mi'),
    (4, 2, 4, '30 m', '0.1 km', '0.2 km', '60 m', '0.4 km', '1.5 km', '100', 'feet', '0.1 mi', '0.1 mi', '200', 'feet', '0.3 mi', '0.9 mi'),
    (5, 3, 5, '100 m', '0.5 km', '1.4 km', '1000 m', '3.5 km', '7.2 km', '300', 'feet', '0.3 mi', '0.9 mi', '3000', 'feet', '2.2 mi', '4.5 mi');

INSERT INTO tih SELECT m.un_number, m.dangerous_good_id, m.dangerous_good_name_txt, m.guide_number_cd,
    m.polymerization_ind, d.circumstance_type_cd, c.circumstance_type_txt,
    d.simetric, d.spdmetric, d.spnmetric, d.limetric, d.lpdmetric, d.lpnmetric,
    d.siimperial, d.siimperialunit, d.spdimperial, d.spnimperial,
    d.liimperial, d.liimperialunit, d.lpdimperial, d.lpnimperial, d.sort_order_num, m.language_cd
    FROM distance d JOIN material m ON m.dangerous_good_id = d.dangerous_good_id
    JOIN circumstance c ON c.circumstance_type_cd = d.circumstance_type_cd AND c.language_cd = m.language_cd
    ORDER BY m.language_cd, d.sort_order_num;

-- Water-reactive materials with up to three toxic gases each gives off in water.
CREATE TABLE water (
    language_cd TEXT, un_number INTEGER, dangerous_good_id INTEGER, guide_number_cd TEXT,
    polymerization_ind INTEGER, dangerous_good_name_txt TEXT,
    gas_1 TEXT, gasDGID_1 INTEGER, gasDGUN_1 INTEGER, gasGuide_1 TEXT,
    gas_2 TEXT, gasDGID_2 INTEGER, gasDGUN_2 INTEGER, gasGuide_2 TEXT,
    gas_3 TEXT, gasDGID_3 INTEGER, gasDGUN_3 INTEGER, gasGuide_3 TEXT);

INSERT INTO water SELECT m.language_cd, m.un_number, m.dangerous_good_id, m.guide_number_cd,
    m.polymerization_ind, m.dangerous_good_name_txt,
    g1.dangerous_good_name_txt, g1.dangerous_good_id, g1.un_number, g1.guide_number_cd,
    g2.dangerous_good_name_txt, g2.dangerous_good_id, g2.un_number, g2.guide_number_cd,
    NULL, NULL, NULL, NULL
    FROM material m
    JOIN material g1 ON g1.dangerous_good_id = 2 AND g1.language_cd = m.language_cd
    JOIN material g2 ON g2.dangerous_good_id = 3 AND g2.language_cd = m.language_cd
    WHERE m.dangerous_good_id = 4;

-- Guide pages: one row a sentence, in rownum order; "-1" means no sub-category or group.
CREATE TABLE orange (
    guide_number_cd TEXT, subtitle_txt TEXT, language_cd TEXT, rownum INTEGER, category_txt TEXT,
    sub_category_txt TEXT, detail_group_txt TEXT, detail_txt TEXT, bullet_ind INTEGER, bold_ind INTEGER,
    footnote_cd TEXT);

CREATE TEMP TABLE page_text (language_cd TEXT, subtitle_txt TEXT, hazards_txt TEXT, response_txt TEXT,
    fire_txt TEXT, first_aid_txt TEXT, public_txt TEXT, clothing_txt TEXT, health_txt TEXT);
INSERT INTO page_text VALUES
    ('ENG', 'SAMPLE MATERIALS - GUIDE ', 'POTENTIAL HAZARDS', 'EMERGENCY RESPONSE', 'FIRE OR EXPLOSION', 'FIRST AID', 'PUBLIC SAFETY', 'PROTECTIVE CLOTHING', 'HEALTH'),
    ('FRA', 'MATIÈRES EXEMPLES - GUIDE ', 'DANGERS POTENTIELS', 'INTERVENTION D''URGENCE', 'INCENDIE OU EXPLOSION', 'PREMIERS SOINS', 'SÉCURITÉ PUBLIQUE', 'VÊTEMENTS DE PROTECTION', 'SANTÉ'),
    ('SPA', 'MATERIALES DE EJEMPLO - GUÍA ', 'PELIGROS POTENCIALES', 'RESPUESTA DE EMERGENCIA', 'INCENDIO O EXPLOSIÓN', 'PRIMEROS AUXILIOS', 'SEGURIDAD PÚBLICA', 'ROPA PROTECTORA', 'SALUD');

-- Guides 111 to 172 but 128: two plain bulleted sentences.
WITH RECURSIVE guide(n) AS (SELECT 111 UNION ALL SELECT n + 1 FROM guide WHERE n < 172)
INSERT INTO orange SELECT CAST(n AS TEXT), p.subtitle_txt || n, p.language_cd, 1, p.hazards_txt, p.fire_txt, '-1',
    CASE p.language_cd WHEN 'ENG' THEN 'Sample hazard text of guide ' WHEN 'FRA' THEN 'Texte exemple des dangers du guide ' ELSE 'Texto de ejemplo de los peligros de la guía ' END || n || '.',
    1, 0, NULL FROM guide, page_text p WHERE n <> 128
UNION ALL SELECT CAST(n AS TEXT), p.subtitle_txt || n, p.language_cd, 2, p.response_txt, p.first_aid_txt, '-1',
    CASE p.language_cd WHEN 'ENG' THEN 'Sample first aid text of guide ' WHEN 'FRA' THEN 'Texte exemple des premiers soins du guide ' ELSE 'Texto de ejemplo de primeros auxilios de la guía ' END || n || '.',
    1, 0, NULL FROM guide, page_text p WHERE n <> 128;

-- Guide 128: categories, sub-categories, groups, bullet and bold lines, <b> and <sub> tags.
INSERT INTO orange SELECT '128', p.subtitle_txt || '128', p.language_cd, s.rownum,
    CASE s.category WHEN 1 THEN p.hazards_txt WHEN 2 THEN p.public_txt ELSE p.response_txt END,
    CASE s.sub_category WHEN 0 THEN '-1' WHEN 1 THEN p.fire_txt WHEN 2 THEN p.health_txt WHEN 3 THEN p.clothing_txt ELSE p.first_aid_txt END,
    s.detail_group_txt, s.detail_txt, s.bullet_ind, s.bold_ind, NULL
    FROM page_text p JOIN (
        SELECT 'ENG' AS language_cd, 1 AS rownum, 1 AS category, 1 AS sub_category, '-1' AS detail_group_txt, '<b>Sample warning:</b> vapours of this sample may catch fire.' AS detail_txt, 1 AS bullet_ind, 0 AS bold_ind
        UNION ALL SELECT 'ENG', 2, 1, 1, '-1', 'Sample containers may burst when heated.', 1, 1
        UNION ALL SELECT 'ENG', 3, 1, 2, '-1', 'Burning the sample gives off CO<sub>2</sub>.', 1, 0
        UNION ALL SELECT 'ENG', 4, 2, 0, '-1', 'Call the sample emergency number.', 0, 1
        UNION ALL SELECT 'ENG', 5, 2, 3, '-1', 'Wear the sample protective suit.', 1, 0
        UNION ALL SELECT 'ENG', 6, 3, 1, 'Small Fire', 'Use sample extinguisher A.', 1, 0
        UNION ALL SELECT 'ENG', 7, 3, 1, 'Large Fire', 'Use sample extinguisher B.', 1, 0
        UNION ALL SELECT 'ENG', 8, 3, 4, '-1', 'Move the person to fresh air.', 0, 0
        UNION ALL SELECT 'FRA', 1, 1, 1, '-1', '<b>Avertissement exemple :</b> les vapeurs de cet exemple peuvent s''enflammer.', 1, 0
        UNION ALL SELECT 'FRA', 2, 1, 1, '-1', 'Les contenants exemples peuvent éclater sous l''effet de la chaleur.', 1, 1
        UNION ALL SELECT 'FRA', 3, 1, 2, '-1', 'L''exemple dégage du CO<sub>2</sub> en brûlant.', 1, 0
        UNION ALL SELECT 'FRA', 4, 2, 0, '-1', 'Appeler le numéro d''urgence exemple.', 0, 1
        UNION ALL SELECT 'FRA', 5, 2, 3, '-1', 'Porter la combinaison de protection exemple.', 1, 0
        UNION ALL SELECT 'FRA', 6, 3, 1, 'Petit incendie', 'Utiliser l''extincteur exemple A.', 1, 0
        UNION ALL SELECT 'FRA', 7, 3, 1, 'Incendie important', 'Utiliser l''extincteur exemple B.', 1, 0
        UNION ALL SELECT 'FRA', 8, 3, 4, '-1', 'Transporter la personne à l''air frais.', 0, 0
        UNION ALL SELECT 'SPA', 1, 1, 1, '-1', '<b>Advertencia de ejemplo:</b> los vapores de este ejemplo pueden incendiarse.', 1, 0
        UNION ALL SELECT 'SPA', 2, 1, 1, '-1', 'Los contenedores de ejemplo pueden estallar con el calor.', 1, 1
        UNION ALL SELECT 'SPA', 3, 1, 2, '-1', 'El ejemplo desprende CO<sub>2</sub> al quemarse.', 1, 0
        UNION ALL SELECT 'SPA', 4, 2, 0, '-1', 'Llame al número de emergencia de ejemplo.', 0, 1
        UNION ALL SELECT 'SPA', 5, 2, 3, '-1', 'Use el traje protector de ejemplo.', 1, 0
        UNION ALL SELECT 'SPA', 6, 3, 1, 'Incendio pequeño', 'Use el extintor de ejemplo A.', 1, 0
        UNION ALL SELECT 'SPA', 7, 3, 1, 'Incendio grande', 'Use el extintor de ejemplo B.', 1, 0
        UNION ALL SELECT 'SPA', 8, 3, 4, '-1', 'Lleve a la persona al aire fresco.', 0, 0
    ) s ON s.language_cd = p.language_cd;

CREATE TABLE footnote (guide_number_cd TEXT, footnote_txt TEXT, language_cd TEXT);
INSERT INTO footnote VALUES
    ('128', '* Sample footnote: the texts of this guide are examples only.', 'ENG'),
    ('128', '* Note exemple : les textes de ce guide ne sont que des exemples.', 'FRA'),
    ('128', '* Nota de ejemplo: los textos de esta guía son solo ejemplos.', 'SPA');

-- Materials opened, one row each, newest has the highest history_id.
CREATE TABLE history (
    history_id INTEGER, material_id INTEGER, guide_number_cd TEXT, dangerous_good_id INTEGER,
    water TEXT, spilled TEXT, toxic TEXT, chemical TEXT, poly TEXT, dangerous_good_name_txt TEXT);

-- Placard panels (1 and 2 placards, 3 rail, 4 road): images, with their small and large sizes and
-- the guide they open (-99 for none), and labels of one language each.
CREATE TABLE images (
    image_type_cd TEXT, panel_num INTEGER, x_coord INTEGER, y_coord INTEGER, width INTEGER, height INTEGER,
    large_width INTEGER, large_height INTEGER, guide_number_cd TEXT, file_name_txt TEXT,
    label_txt TEXT, font_size REAL, bold_ind INTEGER, centered_ind INTEGER, language_cd TEXT);

INSERT INTO images (image_type_cd, panel_num, x_coord, y_coord, width, height, large_width, large_height, guide_number_cd, file_name_txt) VALUES
    ('image', 1, 20, 50, 90, 90, 200, 200, '128', 'placards/placard_128.gif'),
    ('image', 1, 130, 50, 90, 90, 200, 200, '125', 'placards/placard_125.gif'),
    ('image', 1, 240, 50, 90, 90, 200, 200, '139', 'placards/placard_139.gif'),
    ('image', 1, 350, 50, 90, 90, 200, 200, '153', 'placards/placard_153.gif'),
    ('image', 2, 20, 50, 90, 90, 200, 200, '116', 'placards/placard_116.gif'),
    ('image', 2, 130, 50, 90, 90, 200, 200, '111', 'placards/placard_111.gif'),
    ('image', 3, 20, 50, 420, 200, 420, 200, '-99', 'placards/railcar.gif'),
    ('image', 4, 20, 50, 420, 200, 420, 200, '-99', 'placards/trailer.gif');

INSERT INTO images (image_type_cd, panel_num, x_coord, y_coord, width, height, label_txt, font_size, bold_ind, centered_ind, language_cd) VALUES
    ('label', 1, 10, 10, 440, 30, 'Sample placards and the guides to use', 10, 1, 1, 'ENG'),
    ('label', 1, 10, 160, 440, 60, 'Double-click a placard to open its guide.', 8.25, 0, 0, 'ENG'),
    ('label', 2, 10, 10, 440, 30, 'More sample placards', 10, 1, 1, 'ENG'),
    ('label', 3, 10, 10, 440, 30, 'Sample rail car identification chart', 10, 1, 1, 'ENG'),
    ('label', 4, 10, 10, 440, 30, 'Sample road trailer identification chart', 10, 1, 1, 'ENG'),
    ('label', 1, 10, 10, 440, 30, 'Plaques exemples et guides à utiliser', 10, 1, 1, 'FRA'),
    ('label', 1, 10, 160, 440, 60, 'Double-cliquer sur une plaque pour ouvrir son guide.', 8.25, 0, 0, 'FRA'),
    ('label', 2, 10, 10, 440, 30, 'Autres plaques exemples', 10, 1, 1, 'FRA'),
    ('label', 3, 10, 10, 440, 30, 'Tableau exemple d''identification des wagons', 10, 1, 1, 'FRA'),
    ('label', 4, 10, 10, 440, 30, 'Tableau exemple d''identification des remorques', 10, 1, 1, 'FRA'),
    ('label', 1, 10, 10, 440, 30, 'Carteles de ejemplo y las guías a usar', 10, 1, 1, 'SPA'),
    ('label', 1, 10, 160, 440, 60, 'Presione dos veces un cartel para abrir su guía.', 8.25, 0, 0, 'SPA'),
    ('label', 2, 10, 10, 440, 30, 'Más carteles de ejemplo', 10, 1, 1, 'SPA'),
    ('label', 3, 10, 10, 440, 30, 'Tabla de ejemplo para identificar carros de ferrocarril', 10, 1, 1, 'SPA'),
    ('label', 4, 10, 10, 440, 30, 'Tabla de ejemplo para identificar remolques', 10, 1, 1, 'SPA');
