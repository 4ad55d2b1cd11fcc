INSERT INTO PNLFEWSUBROLE (variation_id, code_id, u_version, description, role_id, note_id, use_status_id) VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}')
