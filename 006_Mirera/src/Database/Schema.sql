CREATE TABLE customers (id COUNTER PRIMARY KEY, first_name TEXT(50), last_name TEXT(50), s_first_name TEXT(50), s_last_name TEXT(50), notes MEMO, address TEXT(255), city TEXT(50), state TEXT(50), zip TEXT(20), phone_home TEXT(50), phone_business TEXT(50), phone_mobile TEXT(50), phone_fax TEXT(50), phone_other TEXT(50), email_personal TEXT(100), email_business TEXT(100), email_instant_messenger TEXT(100), email_other TEXT(100))

CREATE TABLE projects (id COUNTER PRIMARY KEY, customer_id LONG, title TEXT(255), description MEMO, project_date DATETIME, markup_percent DOUBLE, markup CURRENCY, is_alternate BIT, is_component BIT, ref_project_id LONG, alternate_status_id LONG, preliminary_schedule_id LONG, formal_schedule_id LONG, subcontractor_schedule_id LONG)

CREATE TABLE part_categories (id COUNTER PRIMARY KEY, rank LONG, title TEXT(255), preliminary MEMO, formal MEMO, subcontractor MEMO)

CREATE TABLE parts (id COUNTER PRIMARY KEY, category_id LONG, rank LONG, title TEXT(255), preliminary MEMO, formal MEMO, subcontractor MEMO, type_id LONG, is_subcontr_amount BIT, unit_cost CURRENCY, labor_rate_letter TEXT(5), hourly_multiplier DOUBLE, material_multiplier DOUBLE, rough_hours DOUBLE, finish_hours DOUBLE, last_updated DATETIME, image_path TEXT(255), image_caption TEXT(255), include_image BIT, part_code TEXT(10), supplier_code TEXT(10))

CREATE TABLE project_parts (id COUNTER PRIMARY KEY, project_id LONG, part_id LONG, qty LONG, preliminary MEMO, formal MEMO, subcontractor MEMO, type_id LONG, is_subcontr_amount BIT, unit_cost CURRENCY, labor_rate_letter TEXT(5), labor_rate CURRENCY, hourly_multiplier DOUBLE, material_multiplier DOUBLE, rough_hours DOUBLE, finish_hours DOUBLE)

CREATE TABLE project_categories (id COUNTER PRIMARY KEY, project_id LONG, category_id LONG, preliminary MEMO, formal MEMO, subcontractor MEMO)

CREATE TABLE payments (id COUNTER PRIMARY KEY, project_id LONG, date_entered DATETIME, amount CURRENCY, comment MEMO)

CREATE TABLE labor_rates (letter TEXT(5) PRIMARY KEY, rate CURRENCY)

CREATE TABLE part_types (id LONG PRIMARY KEY, singular TEXT(50), plural TEXT(50))

CREATE TABLE alternate_statuses (id LONG PRIMARY KEY, title TEXT(50))

CREATE TABLE templates (id COUNTER PRIMARY KEY, title TEXT(255), description MEMO, type_id LONG)

CREATE TABLE template_parts (id COUNTER PRIMARY KEY, template_id LONG, part_id LONG, qty_fixed DOUBLE, qty_per DOUBLE, qty_every DOUBLE)

CREATE TABLE intro_boilerplate_headings (id COUNTER PRIMARY KEY, title TEXT(255), description MEMO, rank LONG, preliminary_include BIT, formal_include BIT, subcontractor_include BIT, category_id LONG)

CREATE TABLE outro_boilerplate_headings (id COUNTER PRIMARY KEY, title TEXT(255), description MEMO, rank LONG, preliminary_include BIT, formal_include BIT, subcontractor_include BIT, category_id LONG)

CREATE TABLE company_info (id COUNTER PRIMARY KEY, company_name TEXT(255), address TEXT(255), city TEXT(50), state TEXT(50), zip TEXT(20), phone_home TEXT(50), phone_business TEXT(50), phone_mobile TEXT(50), phone_fax TEXT(50), phone_other TEXT(50), email_personal TEXT(100), email_business TEXT(100), email_instant_messenger TEXT(100), email_other TEXT(100))

CREATE TABLE schedules (id COUNTER PRIMARY KEY, title TEXT(255), description MEMO)

CREATE TABLE report_quick_text (id COUNTER PRIMARY KEY, category_id LONG, [text] MEMO)

CREATE TABLE time_card_categories (id COUNTER PRIMARY KEY, title TEXT(255))

CREATE TABLE time_card_subcategories (id COUNTER PRIMARY KEY, category_id LONG, part_category_id LONG)

CREATE TABLE price_updates (id COUNTER PRIMARY KEY, supplier_name TEXT(100), file_name TEXT(100), last_modified DATETIME)

INSERT INTO part_types (id, singular, plural) VALUES (1, 'unit', 'units')

INSERT INTO part_types (id, singular, plural) VALUES (2, 'sq foot', 'sq feet')

INSERT INTO part_types (id, singular, plural) VALUES (3, 'lin foot', 'lin feet')

INSERT INTO part_types (id, singular, plural) VALUES (4, 'cu yard', 'cu yards')

INSERT INTO part_types (id, singular, plural) VALUES (5, 'dollar', 'dollars')

INSERT INTO part_types (id, singular, plural) VALUES (6, 'hour', 'hours')

INSERT INTO alternate_statuses (id, title) VALUES (1, 'Undecided')

INSERT INTO alternate_statuses (id, title) VALUES (2, 'Declined')

INSERT INTO alternate_statuses (id, title) VALUES (3, 'Accepted')

INSERT INTO labor_rates (letter, rate) VALUES ('A', 25)

INSERT INTO labor_rates (letter, rate) VALUES ('B', 35)

INSERT INTO labor_rates (letter, rate) VALUES ('C', 45)

INSERT INTO outro_boilerplate_headings (title, description, rank, preliminary_include, formal_include, subcontractor_include) VALUES ('Image Gallery', '', 1, FALSE, FALSE, FALSE)

CREATE PROCEDURE get_project_info AS PARAMETERS [_project_id] Long;
SELECT p.title, SUM(pp.total_cost) + IIF(p.markup IS NULL, 0, p.markup) AS base_bid
FROM projects AS p, get_project_parts AS pp
WHERE p.id = [_project_id]
GROUP BY p.title, p.markup;

CREATE PROCEDURE get_project_alternates AS PARAMETERS [_parent_id] Long;
SELECT p.id, p.title, p.description, IIF(s.title IS NULL, '', s.title) AS status, p.is_component, p.markup,
   IIF(t.parts_total IS NULL, 0, t.parts_total) + IIF(p.markup IS NULL, 0, p.markup) AS total_cost
FROM (projects AS p LEFT JOIN alternate_statuses AS s ON p.alternate_status_id = s.id)
   LEFT JOIN (SELECT project_id, SUM(total_cost) AS parts_total FROM get_project_parts GROUP BY project_id) AS t ON t.project_id = p.id
WHERE p.ref_project_id = [_parent_id]
ORDER BY p.title;

CREATE PROCEDURE get_project_categories AS PARAMETERS [_parent_id] Long;
SELECT category_title, SUM(install_hours) AS install_hours, SUM(material_cost) AS material_cost,
   SUM(company_unit_cost) AS company_unit_cost, SUM(rough_hours) AS rough_hours, SUM(finish_hours) AS finish_hours,
   SUM(subcont_unit_cost) AS subcont_unit_cost, SUM(total_cost) AS total_cost
FROM get_project_parts
WHERE project_id = [_parent_id]
   OR project_id IN (SELECT id FROM projects WHERE ref_project_id = [_parent_id] AND (is_component = TRUE
      OR alternate_status_id IN (SELECT id FROM alternate_statuses WHERE title = 'Accepted')))
GROUP BY category_rank, category_title
ORDER BY category_rank, category_title;

CREATE PROCEDURE get_template_parts AS PARAMETERS [_template_id] Long;
SELECT tp.id AS template_part_id, cp.part_id, cp.type_id, t.plural, cp.part_title, cp.category_title,
   cp.material_cost, cp.labor_cost, cp.subcont_unit_cost, cp.total_cost, cp.is_subcontr_amount, cp.unit_cost,
   cp.labor_rate_letter, cp.labor_rate, cp.install_hours, cp.material_multiplier, cp.rough_hours, cp.finish_hours,
   tp.qty_fixed, tp.qty_per, tp.qty_every
FROM (template_parts AS tp INNER JOIN get_calculated_parts AS cp ON tp.part_id = cp.part_id)
   INNER JOIN part_types AS t ON cp.type_id = t.id
WHERE tp.template_id = [_template_id]
ORDER BY cp.category_rank, cp.category_title, cp.part_rank, cp.part_title;

CREATE PROCEDURE get_report_parts AS PARAMETERS [_project_id] Long;
SELECT pp.id AS project_part_id, p.id AS part_id, p.category_id, pp.type_id, pp.qty, p.title AS part_title, p.rank,
   pp.preliminary AS preliminary_p, p.preliminary AS preliminary_d, pp.formal AS formal_p, p.formal AS formal_d,
   pp.subcontractor AS subcontractor_p, p.subcontractor AS subcontractor_d
FROM (project_parts AS pp INNER JOIN parts AS p ON pp.part_id = p.id)
   INNER JOIN part_categories AS c ON p.category_id = c.id
WHERE pp.project_id = [_project_id]
   OR pp.project_id IN (SELECT id FROM projects WHERE ref_project_id = [_project_id] AND is_component = TRUE)
ORDER BY c.rank, p.rank, p.title;

CREATE PROCEDURE export_parts AS
SELECT p.part_code, p.supplier_code, c.title AS category, p.title, IIF(p.is_subcontr_amount, 'S', 'C') AS cost_type,
   t.singular AS unit, IIF(p.is_subcontr_amount, 0, p.unit_cost) AS company_cost, IIF(p.is_subcontr_amount, p.unit_cost, 0) AS subcontract_cost,
   p.labor_rate_letter, p.hourly_multiplier, p.material_multiplier, p.rough_hours, p.finish_hours,
   p.preliminary, p.formal, p.subcontractor, p.image_path
INTO temp_partsForExport
FROM (parts AS p INNER JOIN part_categories AS c ON p.category_id = c.id)
   INNER JOIN part_types AS t ON p.type_id = t.id
WHERE p.deleted = FALSE
ORDER BY c.rank, p.rank;
