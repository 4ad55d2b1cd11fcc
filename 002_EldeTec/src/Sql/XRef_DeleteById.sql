DELETE FROM {0} WHERE variation_id = '{1}' AND code_id = '{2}'
