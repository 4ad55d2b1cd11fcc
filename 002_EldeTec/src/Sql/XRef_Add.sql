INSERT INTO {0} (variation_id, code_id, u_version, description, note_id, use_status_id) VALUES ('{1}', '{2}', '{3}', '{4}', '{5}', '{6}')
