UPDATE PNLFEWSUBROLE SET u_version = '{2}', description = '{3}', role_id = '{4}', note_id = '{5}', use_status_id = '{6}' WHERE variation_id = '{0}' AND code_id = '{1}'
